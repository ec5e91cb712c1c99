' Loads pages and their categories from an OleDb database, files categories under pages, and
' writes page changes back. PageCollection reads every page row into Page3 objects, and a
' separately filled PageItemCollection is then handed to AttachItems, which matches each
' category's ParentId to a page key and links the two. Page3 keeps new, modified and deleted
' flags, and Save chooses an insert, update or delete from them. Query text and error messages are
' read from EmbeddedStrings by number, and each database routine opens its own connection and
' closes it in a Finally block.
Imports System.Data.OleDb
Imports JasperDataLayer

#Region "PageItemCollection"

''' <summary>
''' Collection of categories belonging to a page.
''' </summary>
Public Class PageItemCollection
    Inherits BaseCollection(Of Category)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new collection and fills it from the database.
    ''' </summary>
    Public Sub New(ByVal connectionString As String)
        ' Passing -1 skips the parent clause in Populate, so every category row the base query
        ' returns is loaded.
        Populate(connectionString, -1)
    End Sub

    ''' <summary>
    ''' Saves every new, changed or deleted member of the collection.
    ''' </summary>
    Public Sub SaveAll(ByVal connectionString As String)
        ' Unchanged items are skipped. Each item saves over its own connection, so if one save
        ' throws, the items saved before it stay written.
        For Each item As Category In Me
            If item.IsModified OrElse item.IsNew OrElse item.IsMarkedDeleted Then
                item.Save(connectionString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a separated list of the IDs in the collection.
    ''' </summary>
    Public Shared Function JoinIds(ByVal items As PageItemCollection) As String
        Dim result As String = ""

        If items Is Nothing OrElse items.Count = 0 Then
            Return result
        End If

        For Each item As Category In items
            If item IsNot Nothing Then
                ' Each key is followed by a separator read from EmbeddedStrings, so the built
                ' string always ends with one trailing separator.
                result = result & item.PrimaryKey.ToString() & EmbeddedStrings.ReadString(17027)
            End If
        Next

        ' Drops the final character to remove that trailing separator. For example, keys 3 and 7
        ' become the two keys with the separator between them and none at the end.
        result = result.Substring(0, result.Length - 1)
        Return result
    End Function

    ''' <summary>
    ''' Builds a collection from a separated list of IDs, looking each one up in the source collection.
    ''' </summary>
    Public Shared Function ParseIds(ByVal ids As String, ByVal source As PageItemCollection) As PageItemCollection
        If source Is Nothing OrElse source.Count = 0 Then
            Return New PageItemCollection()
        End If

        If ids Is Nothing OrElse ids.Length = 0 Then
            Return New PageItemCollection()
        End If

        Dim parts(-1) As String
        ' Each part must convert through CInt, so a non-numeric part makes the whole call throw.
        parts = ids.Split("#"c)

        Dim result As New PageItemCollection()

        For index As Integer = 0 To parts.GetUpperBound(0)
            Dim id As Integer = CInt(parts(index))
            ' IDs with no match in source are skipped. For example, "4#9" against a source holding
            ' only category 4 yields a one-item collection.
            Dim item As Category = source.GetById(id)
            If item IsNot Nothing Then
                result.AddUnique(item)
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Sorts the collection by name.
    ''' </summary>
    Public Sub SortByTitle()
        Dim list As List(Of Category)
        Dim comparer As IComparer(Of Category) = New TitleComparer()

        ' Sort reorders the inherited storage in place. The cast throws if that storage is not a
        ' List(Of Category).
        list = CType(Me.Items, List(Of Category))
        list.Sort(comparer)
    End Sub

    ''' <summary>
    ''' When parentId is above zero, an extra clause ending in the id goes between the base query
    ''' and its closing text. Zero or negative loads every row.
    ''' </summary>
    Private Sub Populate(ByVal connectionString As String, Optional ByVal parentId As Integer = -1)
        ' An empty connection string is rejected before any connection is attempted.
        If connectionString.Length <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If

        Dim conn As New OleDbConnection(connectionString)

        Try
            conn.Open()

            Dim query As String = EmbeddedStrings.ReadString(31223)
            If parentId > 0 Then
                query = query & EmbeddedStrings.ReadString(31276) & CStr(parentId)
            End If
            query &= EmbeddedStrings.ReadString(31317)

            Dim cmd As New OleDbCommand(query, conn)
            Dim reader As OleDbDataReader = Nothing
            reader = cmd.ExecuteReader()

            While reader.Read()
                ' Rows that fail to load report Exists as False and are left out.
                Dim item As New Category(reader, False)
                If item.Exists Then
                    AddUnique(item)
                End If
            End While

        Catch ex As Exception
            ' Callers get a plain Exception whose message is a fixed prefix followed by the
            ' original message.
            Throw New Exception(EmbeddedStrings.ReadString(30951) & ex.Message)
        Finally
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Private class used to compare two categories by name
    ''' </summary>
    Private Class TitleComparer
        Implements IComparer(Of Category)

        ''' <summary>
        ''' String.CompareTo is culture-sensitive, so the order follows the current culture's rules.
        ''' </summary>
        Public Function Compare(ByVal x As Category, ByVal y As Category) As Integer Implements IComparer(Of Category).Compare
            ' x.Name must not be Nothing, or the call fails.
            Return x.Name.CompareTo(y.Name)
        End Function

    End Class

End Class

#End Region

#Region "Page3"

''' <summary>
''' A page and the categories filed under it.
''' </summary>
Public Class Page3
    Inherits KeyedItem(Of Page3)

    ''' <summary>
    ''' Stays -1 until a row supplies an integer ID or an insert assigns one. Save tests mID &lt;= 0
    ''' to decide whether to take the new key.
    ''' </summary>
    Private mID As Integer = -1
    Private mName As String
    Private mItems As PageItemCollection = New PageItemCollection()
    ''' <summary>
    ''' True by default. It turns False when an ID lookup finds no row or when reading a row throws.
    ''' </summary>
    Private mExists As Boolean = True

#Region "Construction"

    ''' <summary>
    ''' A page built in code is flagged both new and modified, so its first Save inserts it.
    ''' </summary>
    Public Sub New()
        _isNew = True
        _isModified = True
    End Sub

    Public Sub New(ByVal row As IDataReader, Optional ByVal checkType As Boolean = False)
        FillFromDataSource(row, checkType)
    End Sub

    ''' <summary>
    ''' Loads a single page from the database by its ID.
    ''' </summary>
    Public Sub New(ByVal connectionString As String, ByVal id As Integer)
        If connectionString.Length <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If

        ' Only positive IDs are looked up. Zero or negative throws before any connection opens.
        If id <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(32071))
        End If

        Dim conn As New OleDbConnection(connectionString)

        Try
            conn.Open()

            Dim query As String = EmbeddedStrings.ReadString(32142) & CStr(id)
            Dim cmd As New OleDbCommand(query, conn)
            Dim reader As OleDbDataReader = Nothing
            ' SingleRow reads only the first match. If there is no row, the page keeps its default
            ' fields and reports Exists as False.
            reader = cmd.ExecuteReader(CommandBehavior.SingleRow)

            If reader.Read() Then
                FillFromDataSource(reader, False)
            Else
                mExists = False
            End If

        Catch ex As Exception
            ' Rethrows the original exception unchanged, unlike the collection loaders, which wrap
            ' it.
            Throw
        Finally
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
        End Try
    End Sub

#End Region

#Region "Populate"

    Private Sub FillFromDataSource(ByVal row As IDataReader, ByVal checkType As Boolean)
        Try
            ' A value is taken only if the column holds an Integer. DBNull or any other type
            ' leaves mID at -1.
            If TypeOf row.Item(EmbeddedStrings.ReadString(11481)) Is Integer Then
                mID = CInt(row.Item(EmbeddedStrings.ReadString(11481)))
            End If

            If TypeOf row.Item(EmbeddedStrings.ReadString(31392)) Is String Then
                mName = CStr(row.Item(EmbeddedStrings.ReadString(31392)))
            End If

            _isNew = False
            _isModified = False

        Catch ex As Exception
            ' Any failure while reading, such as a missing column, marks the page as not existing
            ' instead of propagating. The collection loaders then skip it.
            mExists = False
        End Try
    End Sub

#End Region

    Public Overrides Function ToString() As String
        Return mName
    End Function

    ''' <summary>
    ''' Adds a category to the page if it is not already there.
    ''' </summary>
    Public Sub AddItem(ByVal item As Category)
        If item Is Nothing OrElse Not item.Exists Then
            Return
        End If

        ' A category counts as already present if the same instance or any category with the
        ' same PrimaryKey is in the list.
        If mItems.Contains(item) OrElse mItems.GetById(item.PrimaryKey) IsNot Nothing Then
            Return
        End If

        mItems.AddUnique(item)
    End Sub

    ''' <summary>
    ''' Removes a category from the page.
    ''' </summary>
    Public Sub RemoveItem(ByVal item As Category)
        If item Is Nothing Then
            Return
        End If

        If Not mItems.Contains(item) AndAlso mItems.GetById(item.PrimaryKey) Is Nothing Then
            Return
        End If

        mItems.Remove(item)
    End Sub

#Region "Properties"

    Public Overrides ReadOnly Property PrimaryKey As Integer
        Get
            Return mID
        End Get
    End Property

    Public Property Name() As String
        Get
            Return mName
        End Get
        Set(value As String)
            ' Names are cut to 20 characters to match the 20-length VarChar parameter in Save. The
            ' page is marked modified even when the value is unchanged.
            mName = TextHelper.TrimString(value, 20)
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property Items() As PageItemCollection
        Get
            Return mItems
        End Get
    End Property

    Public ReadOnly Property Total() As Integer
        Get
            Return mItems.Count
        End Get
    End Property

    Public ReadOnly Property Exists() As Boolean
        Get
            Return mExists
        End Get
    End Property

#End Region

#Region "Saving"

    ''' <summary>
    ''' Inserts, updates or deletes the page in the database.
    ''' </summary>
    Friend Sub Save(ByVal connectionString As String)
        ' With no pending change, Save returns without opening a connection.
        If Not _isModified And Not _isNew And Not _isDeleted Then
            Return
        End If

        Dim conn As New OleDbConnection(connectionString)
        Dim nameParam As New OleDbParameter(EmbeddedStrings.ReadString(31392), OleDbType.VarChar, 20)
        Dim idParam As New OleDbParameter(EmbeddedStrings.ReadString(11481), OleDbType.Integer)
        nameParam.Value = mName
        idParam.Value = mID

        Dim query As String = ""
        Dim cmd As New OleDbCommand()

        Try
            conn.Open()

            ' Deletion takes precedence over the new and modified flags. The delete puts the ID
            ' into the query text, while insert and update pass values as parameters.
            If _isDeleted Then
                query = EmbeddedStrings.ReadString(31437) & CStr(mID)
                cmd.CommandText = query
            ElseIf _isNew Then
                query = EmbeddedStrings.ReadString(31528)
                cmd.CommandText = query
                cmd.Parameters.AddRange(New OleDbParameter() {nameParam})
                CommandHelper.PrepareParameters(cmd.Parameters)
            ElseIf _isModified Then
                query = EmbeddedStrings.ReadString(31670)
                cmd.CommandText = query
                cmd.Parameters.AddRange(New OleDbParameter() {nameParam, idParam})
                CommandHelper.PrepareParameters(cmd.Parameters)
            End If

            cmd.Connection = conn
            Dim affected As Integer = cmd.ExecuteNonQuery()
            ' The same command is reused on the open connection to run a scalar query. Its result
            ' becomes the page's key only when mID is still zero or below, which is the case after
            ' an insert.
            cmd.CommandText = EmbeddedStrings.ReadString(2395)
            Dim newId As Integer = CInt(cmd.ExecuteScalar())

            ' Exactly one affected row counts as success. Any other count throws, and the Catch
            ' below wraps that error with the save prefix.
            If affected = 1 Then
                If mID <= 0 Then
                    mID = newId
                End If
                _isModified = False
                _isNew = False
            Else
                Throw New Exception(EmbeddedStrings.ReadString(31808))
            End If

        Catch ex As Exception
            Throw New Exception(EmbeddedStrings.ReadString(31911) & ex.Message)
        Finally
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
        End Try
    End Sub

#End Region

End Class

#End Region

#Region "PageCollection"

''' <summary>
''' Collection of all pages.
''' </summary>
Public Class PageCollection
    Inherits BaseCollection(Of Page3)

    ''' <summary>
    ''' Makes AttachItems act only on its first call.
    ''' </summary>
    Private mItemsAttached As Boolean = False

    Public Sub New()
    End Sub

    Public Sub New(ByVal connectionString As String)
        Populate(connectionString)
    End Sub

    ''' <summary>
    ''' Files each category under its parent page. Runs only once.
    ''' </summary>
    Public Sub AttachItems(ByVal items As PageItemCollection)
        If mItemsAttached Then
            Return
        End If

        ' Categories whose ParentId matches no page stay unattached and keep their existing
        ' Parent.
        For Each item As Category In items
            Dim page As Page3 = Me.GetById(item.ParentId)
            If page IsNot Nothing Then
                item.Parent = page
                page.Items.AddUnique(item)
            End If
        Next

        ' The flag is set only after the loop finishes, so a later call, even with a different
        ' collection, changes nothing.
        mItemsAttached = True
    End Sub

    Private Sub Populate(ByVal connectionString As String)
        If connectionString.Length <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If

        Dim conn As New OleDbConnection(connectionString)

        Try
            conn.Open()

            Dim query As String = EmbeddedStrings.ReadString(32237)
            Dim cmd As New OleDbCommand(query, conn)
            Dim reader As OleDbDataReader = Nothing
            reader = cmd.ExecuteReader()

            While reader.Read()
                ' Page rows that fail to read report Exists as False and are not added.
                Dim page As New Page3(reader, False)
                If page.Exists Then
                    AddUnique(page)
                End If
            End While

        Catch ex As Exception
            Throw New Exception(EmbeddedStrings.ReadString(31911) & ex.Message)
        Finally
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
        End Try
    End Sub

End Class

#End Region
