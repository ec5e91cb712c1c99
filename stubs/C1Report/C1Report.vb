' Plain stand-in for ComponentOne's C1Report (fields, sections, data source; Render lists them in a C1PrintDocument), written from the program's calls.
' Load reads a layout file of the program's own plain form: <Reports><Report Name= RecordSource=><Field Name= Section=>
' (a field holding a <Report> is a subreport). A record source is read from the school file named by ConnectionString.
Imports System.Data
Imports System.Xml.Linq
Imports Doc = C1.C1PrintDocument

Namespace C1.Win.C1Report

    Public Enum SectionTypeEnum
        PageHeader
    End Enum

    Public Class ReportEventArgs
        Inherits EventArgs
        Public ReadOnly Property Page As Integer
        Public Sub New(page As Integer)
            Me.Page = page
        End Sub
    End Class

    Public Delegate Sub ReportEventHandler(sender As Object, e As ReportEventArgs)

    Public Class Field
        Friend Name As String
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property Picture As Object
        ' The report a subreport field holds; Nothing for other fields.
        Public Property Subreport As C1Report
    End Class

    ' The fields of the loaded report, in the layout file's order.
    Public Class FieldCollection
        Friend ReadOnly List As New List(Of Field)
        Default Public ReadOnly Property Item(name As String) As Field
            Get
                Dim f = List.Find(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If f Is Nothing Then Throw New ArgumentException("The report has no field named " & name)
                Return f
            End Get
        End Property
    End Class

    Public Class Section
        Public ReadOnly Property Fields As New FieldCollection
    End Class

    Public Class SectionCollection
        Private ReadOnly m_map As New Dictionary(Of SectionTypeEnum, Section)
        Default Public ReadOnly Property Item(type As SectionTypeEnum) As Section
            Get
                If Not m_map.ContainsKey(type) Then m_map(type) = New Section
                Return m_map(type)
            End Get
        End Property
    End Class

    Public Class ReportDataSource
        Public Property Recordset As Object
        Public Property ConnectionString As String = ""
        Public Property RecordSource As String = ""
        Public Property Filter As String = ""
    End Class

    Public Class C1Report
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize
        Private m_doc As New Doc.C1PrintDocument
        Public ReadOnly Property Fields As New FieldCollection
        Public ReadOnly Property Sections As New SectionCollection
        Public ReadOnly Property DataSource As New ReportDataSource
        Public Property ReportDefinition As String = ""
        Public Property ReportName As String = ""
        Public Property Cancel As Boolean
        Public ReadOnly Property IsBusy As Boolean
        Public Event EndPage As ReportEventHandler
        Public Event EndReport As EventHandler

        Public ReadOnly Property Document As Doc.C1PrintDocument
            Get
                Return m_doc
            End Get
        End Property

        ' A new definition, the report of that name in the layout file: fields, sections and data source set before are dropped.
        Public Sub Load(fileName As String, reportName As String)
            Dim report = XDocument.Parse(IO.File.ReadAllText(fileName)).Root.Elements("Report").FirstOrDefault(Function(r) r.Attribute("Name")?.Value = reportName)
            If report Is Nothing Then Throw New ArgumentException("The layout file " & fileName & " holds no report named " & reportName)
            ReportDefinition = report.ToString()
            Me.ReportName = reportName
            Define(report)
        End Sub

        Private Sub Define(report As XElement)
            _Fields = New FieldCollection : _Sections = New SectionCollection
            _DataSource = New ReportDataSource With {.RecordSource = If(report.Attribute("RecordSource")?.Value, "")}
            For Each e In report.Elements("Field")
                Dim f As New Field With {.Name = e.Attribute("Name").Value}
                Fields.List.Add(f)
                If e.Attribute("Section") IsNot Nothing Then Sections([Enum].Parse(GetType(SectionTypeEnum), e.Attribute("Section").Value)).Fields.List.Add(f)
                If e.Element("Report") IsNot Nothing Then f.Subreport = New C1Report : f.Subreport.Define(e.Element("Report"))
            Next
        End Sub

        Public Sub Render()
            _IsBusy = True : Cancel = False
            Dim d As New Doc.C1PrintDocument
            d.StartDoc()
            Dim head = String.Join(vbCrLf, Sections(SectionTypeEnum.PageHeader).Fields.List.Where(Function(f) f.Visible AndAlso f.Text <> "").Select(Function(f) f.Text))
            If head <> "" Then d.PageHeader.RenderText.Text = head
            Emit(d)
            d.EndDoc()
            m_doc = d
            For p = 1 To d.PageCount
                RaiseEvent EndPage(Me, New ReportEventArgs(p))
                If Cancel Then Exit For
            Next
            _IsBusy = False
            RaiseEvent EndReport(Me, EventArgs.Empty)
        End Sub

        ' Visible field texts and pictures outside the page header, subreports in place, then the records as a table.
        Private Sub Emit(d As Doc.C1PrintDocument)
            For Each f In Fields.List
                If Not f.Visible OrElse Sections(SectionTypeEnum.PageHeader).Fields.List.Contains(f) Then Continue For
                If f.Text <> "" Then d.RenderBlockText(f.Text)
                If TypeOf f.Picture Is Image Then
                    Dim t As New Doc.RenderTable(d)
                    t.Body.Cell(0, 0).RenderObject = New Doc.RenderImage(d) With {.Image = f.Picture}
                    t.Body.Rows(0).Height = CType(f.Picture, Image).Height
                    d.RenderBlock(t)
                End If
                If f.Subreport IsNot Nothing Then f.Subreport.Emit(d)
            Next
            Dim dv = If(TypeOf DataSource.Recordset Is DataTable, CType(DataSource.Recordset, DataTable).DefaultView, TryCast(DataSource.Recordset, DataView))
            If DataSource.Recordset Is Nothing AndAlso DataSource.RecordSource <> "" AndAlso DataSource.ConnectionString <> "" Then dv = Query().DefaultView
            If dv Is Nothing Then Return
            If DataSource.Filter <> "" Then dv = New DataView(dv.ToTable(), DataSource.Filter, "", DataViewRowState.CurrentRows)
            Dim tbl As New Doc.RenderTable(d)
            tbl.Header.Rows.AddSome(1)
            For c = 0 To dv.Table.Columns.Count - 1
                tbl.Header.Cell(0, c).RenderText.Text = dv.Table.Columns(c).ColumnName
                For r = 0 To dv.Count - 1
                    tbl.Body.Cell(r, c).RenderText.Text = Convert.ToString(dv(r)(c))
                Next
            Next
            d.RenderBlock(tbl)
        End Sub

        ' The record source's rows, read from the SQLite file that the connection string's Data Source names.
        Private Function Query() As DataTable
            Dim cs As New Common.DbConnectionStringBuilder With {.ConnectionString = DataSource.ConnectionString}
            Dim t As New DataTable
            Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & CStr(cs("Data Source")))
                Call New Mono.Data.Sqlite.SqliteDataAdapter(DataSource.RecordSource, cn).Fill(t)
            End Using
            Return t
        End Function

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
