' Marks each row of the FlexGrid with a link status from _dataTable, colours that status cell, and
' shows or hides the identifier labels according to the values passed in. ApplyRowHighlighting
' uses each data row's "id" as a grid row index, takes the status from "vinculo" and "observacao",
' then goes to page 1 and shows how many rows are not linked. InitializeRules and InitializeLoader
' build the rules and reader objects from the current database. HandleLoad keeps _isImportRunning
' False while it lays out pages and clears the status display.
Partial Public Class ColumnSelectionForm
    Inherits System.Windows.Forms.Form

    Private Sub ApplyRowHighlighting(ByVal Id_Vincular As Integer, ByVal Id_Protocolo As Integer, ByVal Id_Voucher As Integer, ByVal Id_Tratamento As Integer)

        Dim vALIDO As Boolean

        Dim LinhaGrid As C1.Win.C1FlexGrid.Row
        Dim GrspceSearch As C1.Win.C1FlexGrid.Column

        Dim Observacao As String

        Dim IdRowGrid As Integer

        Dim TotalRegistros As Integer = 0


        With FlexGrid
            ' Drawing is off during the bulk cell updates and is turned back on once the loop and
            ' selection reset are done.
            .Redraw = False

            ' The existing status column is reused, so calling this again does not insert a second
            ' column at index 1.
            If .Cols.Contains("Status_Voucher") = True Then
                GrspceSearch = .Cols("Status_Voucher")
            Else
                GrspceSearch = .Cols.Insert(1)
                GrspceSearch.Name = "Status_Voucher"
                GrspceSearch.DataType = "".GetType
                GrspceSearch.Width = 225


            End If

            LinhaGrid = Nothing

            For Each rowData As DataRow In _dataTable.Rows

                Dim celuladeImagens As C1.Win.C1FlexGrid.CellRange

                Dim OBJ As Object

                LinhaGrid = Nothing

                OBJ = rowData("id")


                ' The "id" value is used directly as the grid row index, so a data row with a
                ' non-numeric id is skipped.
                If IsNumeric(OBJ) Then
                    IdRowGrid = OBJ

                    LinhaGrid = .Rows(IdRowGrid)

                End If

                If LinhaGrid Is Nothing Then
                    Continue For
                End If

                ' With one fixed row, index 0 is the header and must not be overwritten.
                If .Rows.Fixed = 1 And LinhaGrid.Index = 0 Then
                    Continue For
                End If

                OBJ = rowData("vinculo")

                ' The row counts as not linked unless "vinculo" holds a Boolean True, so DBNull or
                ' other types fall through to the else branch.
                vALIDO = False

                Observacao = ""

                If TypeOf OBJ Is Boolean Then
                    vALIDO = OBJ
                End If

                OBJ = rowData("observacao")


                If TypeOf OBJ Is String Then

                    Observacao = OBJ

                End If


                celuladeImagens = .GetCellRange(LinhaGrid.Index, GrspceSearch.Index)


                If vALIDO = True Then


                    LinhaGrid("Status_Voucher") = "Vinculado"

                    ' The cell gets its own style through StyleNew, and the next line sets
                    ' ForeColor through Style on that cell.
                    celuladeImagens.StyleNew.BackColor = Color.LimeGreen
                    celuladeImagens.Style.ForeColor = Color.Black

                Else

                    ' Only rows that are not linked are counted, and StepLabelTwo shows the total.
                    TotalRegistros = TotalRegistros + 1

                    ' The test ignores case. For example, "não localizado" becomes "NÃO
                    ' LOCALIZADO", which contains the text and gives a yellow cell. Any other note
                    ' is shown in red on white as the status text.
                    If Observacao.ToUpper.Contains("LOCALIZAD") Then


                        LinhaGrid("Status_Voucher") = "Não Vinculado"

                        celuladeImagens.StyleNew.BackColor = Color.Yellow
                        celuladeImagens.Style.ForeColor = Color.Black

                    Else
                        celuladeImagens.StyleNew.BackColor = Color.White
                        celuladeImagens.Style.ForeColor = Color.Red

                        LinhaGrid("Status_Voucher") = Observacao


                    End If

                End If

            Next

            ' Moving to 0,0 and then to -1,-1 leaves no cell selected before row selection mode is
            ' set.
            .Row = 0
            .Col = 0

            .Row = -1
            .Col = -1

            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row

            .Redraw = True


        End With

        Call NavigatePage(1)

        StepLabelTwo.Text = TotalRegistros.ToString


        ' Each id that is zero or more shows its label pair with the value, and a negative id
        ' hides both labels. For example, Id_Tratamento = -1 hides FileInfoLabelOne and
        ' FileInfoLabelTwo.
        If Id_Tratamento >= 0 Then
            Me.FileInfoLabelTwo.Visible = True
            Me.FileInfoLabelOne.Visible = True
            Me.FileInfoLabelOne.Text = Id_Tratamento.ToString
        Else
            Me.FileInfoLabelTwo.Visible = False
            Me.FileInfoLabelOne.Visible = False

        End If

        If Id_Vincular >= 0 Then
            Me.InstructionLabel.Visible = True
            Me.TitleLabel.Visible = True
            Me.TitleLabel.Text = Id_Vincular.ToString
        Else
            Me.InstructionLabel.Visible = False
            Me.TitleLabel.Visible = False

        End If

        If Id_Protocolo >= 0 Then
            Me.LabelTwentyFour.Visible = True
            Me.StepLabelOne.Visible = True
            Me.StepLabelOne.Text = Id_Protocolo.ToString
        Else
            Me.LabelTwentyFour.Visible = False
            Me.StepLabelOne.Visible = False

        End If

        If Id_Voucher >= 0 Then
            Me.ResultLabelThree.Visible = True
            Me.ResultLabelFour.Visible = True
            Me.ResultLabelFour.Text = Id_Voucher.ToString
        Else
            Me.ResultLabelThree.Visible = False
            Me.ResultLabelFour.Visible = False

        End If
    End Sub

    Private Sub InitializeRules()
        _gridRules = New TeacherCollection(AppContext.AppDatabase.Current, -1)
    End Sub
    Private Sub InitializeLoader()
        _excelReader = New AttendanceService(AppContext.AppDatabase.Current)
        ' _records comes from the same AttendanceService instance kept in _excelReader.
        _records = _excelReader.CreateFilter()
    End Sub

    Private Sub ResetStatusDisplay()
        LabelOne.Text = ""
        LabelOne.BackColor = Color.LightGray
        PanelSeven.Visible = False
        FlexGrid.Col = -1
    End Sub

    Private Sub HandleLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flag stays False while the layout and reset steps run, and it becomes True only
        ' after both have finished.
        _isImportRunning = False
        Call LayoutPages()
        Call ResetStatusDisplay()
        _isImportRunning = True
    End Sub
End Class
