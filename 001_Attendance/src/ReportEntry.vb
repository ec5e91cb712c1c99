Imports System.Data.OleDb

Public Class ReportEntry
    Inherits KeyedItem(Of ReportEntry)

    Private _id As Integer = -1
    Public Property AnimalID As Integer
    Public Property CollectionID As Integer
    Public Property IsAutoEdited As Boolean
    Public Property LinkedRecord As PhoneCallRecord

    Public Sub New()
        _isNew = True
        _isModified = True
    End Sub

    Public Sub New(ByVal reader As IDataReader, Optional ByVal flag As Boolean = False)
        If TypeOf reader("ID") Is Integer Then _id = CInt(reader("ID"))
        If TypeOf reader("AnimalID") Is Integer Then AnimalID = CInt(reader("AnimalID"))
        If TypeOf reader("CollectionID") Is Integer Then CollectionID = CInt(reader("CollectionID"))
        If TypeOf reader("IsAutoEdited") Is Boolean Then IsAutoEdited = CBool(reader("IsAutoEdited"))
    End Sub

    Public Overrides ReadOnly Property PrimaryKey As Integer
        Get
            Return _id
        End Get
    End Property

    Public Property Position As Integer
        Get
            Return AnimalID
        End Get
        Set(ByVal value As Integer)
            AnimalID = value
            _isModified = True
        End Set
    End Property

    Public Shared Sub CopyFrom(ByVal target As ReportEntry, ByVal source As ReportEntry)
        If target Is Nothing Or source Is Nothing Then Exit Sub
        target.AnimalID = source.AnimalID
        target.CollectionID = source.CollectionID
        target.IsAutoEdited = source.IsAutoEdited
        target.LinkedRecord = source.LinkedRecord
        target._isModified = True
    End Sub

    Public Sub Save(ByVal connectionString As String)
        If Not _isModified And Not _isNew And Not _isDeleted Then Return
        Dim conn As New OleDbConnection(connectionString)
        Dim cmd As New OleDbCommand()
        Try
            conn.Open()
            cmd.Connection = conn
            Dim pAnimal As New OleDbParameter("AnimalID", OleDbType.Integer)
            Dim pCollection As New OleDbParameter("CollectionID", OleDbType.Integer)
            Dim pAuto As New OleDbParameter("IsAutoEdited", OleDbType.Boolean)
            Dim pId As New OleDbParameter("ID", OleDbType.Integer)
            pAnimal.Value = AnimalID
            pCollection.Value = CollectionID
            pAuto.Value = IsAutoEdited
            pId.Value = _id
            If _isDeleted Then
                cmd.CommandText = "DELETE FROM ReportEntry WHERE ID=?"
                cmd.Parameters.Add(pId)
            ElseIf _isNew Then
                cmd.CommandText = "INSERT INTO ReportEntry (AnimalID, CollectionID, IsAutoEdited) VALUES (?, ?, ?)"
                cmd.Parameters.AddRange(New OleDbParameter() {pAnimal, pCollection, pAuto})
            Else
                cmd.CommandText = "UPDATE ReportEntry SET AnimalID=?, CollectionID=?, IsAutoEdited=? WHERE ID=?"
                cmd.Parameters.AddRange(New OleDbParameter() {pAnimal, pCollection, pAuto, pId})
            End If
            If cmd.ExecuteNonQuery() <> 1 Then Throw New Exception("ReportEntry was not saved.")
            cmd.CommandText = "SELECT @@IDENTITY"
            If _isNew Then _id = CInt(cmd.ExecuteScalar())
            _isNew = False
            _isModified = False
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Sub
End Class
