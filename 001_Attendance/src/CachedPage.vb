' The class holds one record linked to a parent Account, an owner HierarchyNode and a Category,
' and keeps its two money values as whole hundredths in Short fields. Records are built empty, for
' an Account, or from an IDataReader row whose columns are copied only when their runtime types
' match. Many properties simply pass reads and writes through to mOwner and fall back to defaults
' when no owner is set. Save uses the _isNew, _isModified and _isDeleted flags to pick one delete,
' insert or update statement, runs it over OleDb, then fetches an identity value that becomes the
' key of a newly inserted record.
Imports System.Data.OleDb

Partial Public Class CachedPage
    Inherits KeyedItem(Of CachedPage)
    Implements IActivatable

#Region " Business Methods "

    ''' <summary>
    ''' Starts at -1 for an unsaved record; Save replaces it with the fetched identity only while it
    ''' is still zero or negative.
    ''' </summary>
    Private mCachedPageID As Integer = -1
    ''' <summary>
    ''' Mirrors mOwner.PrimaryKey when assigned through Owner, but the reader constructor fills only
    ''' this ID and leaves mOwner Nothing, so owner-backed properties return their defaults until
    ''' Owner is set.
    ''' </summary>
    Private mOwnerID As Integer = 0
    Private mOwner As HierarchyNode = Nothing
    ''' <summary>
    ''' The backing field _CategoryID is written directly by the reader constructor and by
    ''' ItemCategory; assigning CategoryID itself does not set _isModified.
    ''' </summary>
    Public Property CategoryID As Integer = -1 Implements IRecordBase.Span
    ''' <summary>
    ''' Hundredths of the value exposed by Amount, so the default -1 reads back as -0.01.
    ''' </summary>
    Private mAmount As Short = -1
    Private mAdjustment As Short = -1
    Private mIncluded As Boolean = True
    Private mStartDate As Date
    Private mEndDate As Date
    Private mParentID As Integer
    Private mParent As Account
    Private mCategory As Category

    ''' <summary>
    ''' A new instance is both new and modified, so the first Save issues the insert.
    ''' </summary>
    Public Sub New()
        _isNew = True
        _isModified = True
    End Sub

    ''' <summary>
    ''' The Parent setter also copies the account's key into mParentID.
    ''' </summary>
    Public Sub New(ByVal acct As Account)
        Parent = acct
        _isNew = True
        _isModified = True
    End Sub

    'Useful when you're mapping data from a DataReader i.e. no need to hit the database again
    Public Sub New(ByVal reader As IDataReader, Optional ByVal MinimalFieldList As Boolean = False)
        ' Each column is copied only when its value has exactly the expected type, so DBNull or a
        ' different numeric type leaves the field at its default. An exception keeps whatever
        ' fields were already read. This constructor does not touch _isNew or _isModified.
        Try
            If TypeOf reader(EmbeddedStrings.ReadString(23563)) Is Integer Then mCachedPageID = reader(EmbeddedStrings.ReadString(23563))
            If TypeOf reader(EmbeddedStrings.ReadString(22014)) Is Integer Then mOwnerID = reader(EmbeddedStrings.ReadString(22014))
            ' The minimal field list reads the dates and the included flag from different column
            ' names than the full list.
            If MinimalFieldList Then
                If TypeOf reader(EmbeddedStrings.ReadString(36736)) Is Date Then mStartDate = reader(EmbeddedStrings.ReadString(36736))
                If TypeOf reader(EmbeddedStrings.ReadString(36799)) Is Date Then mEndDate = reader(EmbeddedStrings.ReadString(36799))
                If TypeOf reader(EmbeddedStrings.ReadString(36858)) Is Boolean Then mIncluded = reader(EmbeddedStrings.ReadString(36858))
            Else
                If TypeOf reader(EmbeddedStrings.ReadString(10810)) Is Date Then mStartDate = reader(EmbeddedStrings.ReadString(10810))
                If TypeOf reader(EmbeddedStrings.ReadString(10835)) Is Date Then mEndDate = reader(EmbeddedStrings.ReadString(10835))
                If TypeOf reader(EmbeddedStrings.ReadString(23859)) Is Boolean Then mIncluded = reader(EmbeddedStrings.ReadString(23859))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(1559)) Is Integer Then mParentID = reader(EmbeddedStrings.ReadString(1559))
            If TypeOf reader(EmbeddedStrings.ReadString(10856)) Is Integer Then _CategoryID = reader(EmbeddedStrings.ReadString(10856))
            ' Amount and adjustment columns must come back as Int16; any other type leaves the
            ' field at -1.
            If TypeOf reader(EmbeddedStrings.ReadString(23572)) Is Int16 Then mAmount = reader(EmbeddedStrings.ReadString(23572))
            If TypeOf reader(EmbeddedStrings.ReadString(23583)) Is Int16 Then mAdjustment = reader(EmbeddedStrings.ReadString(23583))
        Catch ex As Exception
            'silent fail
        End Try
    End Sub 'New

    Public Overrides Function Clone() As Object Implements IRecordBase.Clone
        Return MyBase.Clone
    End Function

    ''' <summary>
    ''' Returns the parent's full name, or an empty string when no parent is set, the same as
    ''' GroupName.
    ''' </summary>
    Public Overrides Function ToString() As String Implements IRecordBase.ToString
        If mParent Is Nothing Then Return ""
        Return mParent.FullName
    End Function 'ToString()

#End Region

#Region " Public Properties "

    Public Overrides ReadOnly Property PrimaryKey() As Integer Implements IRecordBase.PrimaryKey
        Get
            Return mCachedPageID
        End Get
    End Property

    ''' <summary>
    ''' Exposes the owner key as the sub-rank; setting it changes mOwnerID without replacing mOwner,
    ''' so the key and the object can disagree afterwards.
    ''' </summary>
    Public Property Rank2() As Integer Implements IActivatable.SubRank
        Get
            Return mOwnerID
        End Get
        Set(ByVal value As Integer)
            mOwnerID = value
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Every record reports itself active regardless of its fields.
    ''' </summary>
    Public ReadOnly Property IsActive() As Boolean Implements IActivatable.IsActive
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Assigning Nothing stores owner key 0.
    ''' </summary>
    Public Property Owner() As HierarchyNode
        Get
            Return mOwner
        End Get
        Set(ByVal value As HierarchyNode)
            mOwner = value
            If mOwner Is Nothing Then
                mOwnerID = 0
            Else
                mOwnerID = mOwner.PrimaryKey
            End If
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' The acct argument is not read by the getter or setter; the same holds for the other
    ''' properties that take it.
    ''' </summary>
    Public Property StartDate(Optional ByVal acct As Account = Nothing) As Date
        Get
            Return mStartDate
        End Get
        Set(ByVal value As Date)
            mStartDate = value
            _isModified = True
        End Set
    End Property

    Public Property EndDate(Optional ByVal acct As Account = Nothing) As Date Implements IRankedItem.EndDate
        Get
            Return mEndDate
        End Get
        Set(ByVal value As Date)
            mEndDate = value
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Returns the parent key; the setter discards the value it is given.
    ''' </summary>
    Public Property Version() As Integer Implements IRecordBase.Version
        Get
            Return mParentID
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property Parent() As Account Implements IRecordBase.Student, IRecordBase.Parent
        Get
            Return mParent
        End Get
        Set(ByVal value As Account)
            mParent = value
            If mParent Is Nothing Then
                mParentID = 0
            Else
                mParentID = mParent.PrimaryKey
            End If
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property GroupName() As String
        Get
            If mParent Is Nothing Then Return ""
            Return mParent.FullName
        End Get
    End Property

    ''' <summary>
    ''' The getter divides the stored hundredths by 100, e.g. 1250 gives 12.50. The setter
    ''' multiplies by 100 and Convert.ToInt16 rounds half to even, so 12.345 becomes 1234; values
    ''' outside about plus or minus 327.67 exceed Short and throw an OverflowException.
    ''' </summary>
    Public Property Amount(Optional ByVal acct As Account = Nothing) As Decimal Implements IRecordBase.Cost
        Get
            Return CDec(mAmount / 100)
        End Get
        Set(ByVal value As Decimal)
            mAmount = Convert.ToInt16(value * 100)
            _isModified = True
        End Set
    End Property

    Public Property Adjustment(Optional ByVal acct As Account = Nothing) As Decimal Implements IRecordBase.Fee
        Get
            Return CDec(mAdjustment / 100)
        End Get
        Set(ByVal value As Decimal)
            mAdjustment = Convert.ToInt16(value * 100)
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Keeps _CategoryID in step with the assigned category, using 0 for Nothing.
    ''' </summary>
    Public Property ItemCategory(Optional ByVal acct As Account = Nothing) As Category
        Get
            Return mCategory
        End Get
        Set(ByVal value As Category)
            mCategory = value
            If mCategory Is Nothing Then
                _CategoryID = 0
            Else
                _CategoryID = mCategory.PrimaryKey
            End If
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property KindName() As String
        Get
            Dim cat As Category = ItemCategory(Nothing)
            If cat Is Nothing Then Return ""
            Return cat.Name
        End Get
    End Property

    Public Property Included(Optional ByVal acct As Account = Nothing) As Boolean Implements IRankedItem.Active
        Get
            Return mIncluded
        End Get
        Set(ByVal value As Boolean)
            mIncluded = value
            _isModified = True
        End Set
    End Property
#End Region

#Region " Owner properties "

    ''' <summary>
    ''' Properties in this region read from and write to mOwner. Their setters do nothing without an
    ''' owner and do not set _isModified, so such changes are not saved by this class's Save.
    ''' </summary>
    Public Property Position() As Integer Implements IRankedItem.Position
        Get
            If mOwner Is Nothing Then Return 0
            Return mOwner.Position
        End Get
        Set(ByVal value As Integer)
            If mOwner IsNot Nothing Then mOwner.Position = value
        End Set
    End Property

    Public Property Urgency() As Priority Implements IRecordBase.Urgency
        Get
            If mOwner Is Nothing Then Return Priority.Low
            Return mOwner.Urgency
        End Get
        Set(ByVal value As Priority)
            If mOwner IsNot Nothing Then mOwner.Urgency = value
        End Set
    End Property

    Public Property DueDate() As Date
        Get
            If mOwner Is Nothing Then Return TextHelper.ToDate(0)
            Return mOwner.ValidTo
        End Get
        Set(ByVal value As Date)
            If mOwner IsNot Nothing Then mOwner.ValidTo = value
        End Set
    End Property

    Public Property Status() As Byte
        Get
            If mOwner Is Nothing Then Return 0
            Return mOwner.Status
        End Get
        Set(ByVal value As Byte)
            If mOwner IsNot Nothing Then mOwner.Status = value
        End Set
    End Property

    Public Property Kind() As Byte
        Get
            If mOwner Is Nothing Then Return 0
            Return mOwner.Kind
        End Get
        Set(ByVal value As Byte)
            If mOwner IsNot Nothing Then mOwner.Kind = value
        End Set
    End Property

    Public Property Level() As Priority Implements IRecordBase.Level
        Get
            If mOwner Is Nothing Then Return Priority.Low
            Return mOwner.Level
        End Get
        Set(ByVal value As Priority)
            If mOwner IsNot Nothing Then mOwner.Level = value
        End Set
    End Property

    ''' <summary>
    ''' Assigns the property name as its return value, so with no owner the result is the default
    ''' Date value.
    ''' </summary>
    Public Property CreatedDate() As Date
        Get
            If mOwner IsNot Nothing Then CreatedDate = mOwner.ValidFrom
        End Get
        Set(ByVal value As Date)
            If mOwner IsNot Nothing Then mOwner.ValidFrom = value
        End Set
    End Property

    ''' <summary>
    ''' Maps to the owner's Weight.
    ''' </summary>
    Public Property Flags() As Byte
        Get
            If mOwner Is Nothing Then Return 0
            Return mOwner.Weight
        End Get
        Set(ByVal value As Byte)
            If mOwner IsNot Nothing Then mOwner.Weight = value
        End Set
    End Property

    Public Property LinkedPage() As Page3 Implements IRecordBase.Teacher
        Get
            If mOwner Is Nothing Then Return Nothing
            Return mOwner.LinkedPage
        End Get
        Set(ByVal value As Page3)
            If mOwner IsNot Nothing Then mOwner.LinkedPage = value
        End Set
    End Property

    ''' <summary>
    ''' Returns 0 with no owner; the setter discards the value.
    ''' </summary>
    Public Property PageCount() As Integer
        Get
            If mOwner IsNot Nothing Then PageCount = mOwner.PageCount
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' One owner value, its Group, serves three interface members.
    ''' </summary>
    Public Property CallRecord() As PhoneCallRecord Implements IActivatable.CallRecord, IRecordBase.Group, IRecordBase.PhoneCall
        Get
            If mOwner Is Nothing Then Return Nothing
            Return mOwner.Group
        End Get
        Set(ByVal value As PhoneCallRecord)
            If mOwner IsNot Nothing Then mOwner.Group = value
        End Set
    End Property

    Public Property CallCount() As Integer
        Get
            If mOwner IsNot Nothing Then CallCount = mOwner.CallCount
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public ReadOnly Property HasCalls() As Boolean
        Get
            If mOwner IsNot Nothing Then HasCalls = mOwner.HasCalls
        End Get
    End Property

    ''' <summary>
    ''' With no owner the default Byte 0 is returned.
    ''' </summary>
    Public Property Rank() As Byte Implements IRankedItem.Rank
        Get
            If mOwner IsNot Nothing Then Rank = mOwner.Rank
        End Get
        Set(ByVal value As Byte)
            If mOwner IsNot Nothing Then mOwner.Rank = value
        End Set
    End Property

    Public ReadOnly Property Code() As String Implements IRankedItem.Code
        Get
            If mOwner Is Nothing Then Return ""
            Return mOwner.Code
        End Get
    End Property

    Public Function GetRank() As Integer Implements IRankedItem.GetRank
        If mOwner Is Nothing Then Return 0
        Return mOwner.GetRank()
    End Function

    Public ReadOnly Property Title() As String
        Get
            If mOwner Is Nothing Then Return ""
            Return mOwner.Label
        End Get
    End Property

    ''' <summary>
    ''' Reports the owner's exclusion state; the setter discards the value.
    ''' </summary>
    Public Property Locked(Optional ByVal acct As Account = Nothing) As Boolean Implements IRankedItem.Locked
        Get
            If mOwner Is Nothing Then Return False
            Return mOwner.IsExcluded(Nothing)
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

#End Region

#Region " Data access "

    ''' <summary>
    ''' Writes pending changes using a fresh connection for each call. Errors are shown to the user
    ''' and not rethrown, so callers cannot tell from the call whether the write succeeded.
    ''' </summary>
    Public Sub Save(ByVal connectionString As String)
        Dim conn As OleDbConnection
        Dim sql As String
        Dim cmd As OleDbCommand
        Dim newID, rowsAffected As Integer

        ' Nothing is pending when no flag is set.
        If Not _isModified And Not _isNew And Not _isDeleted Then Exit Sub
        ' A deleted record that is no longer dirty was removed by an earlier Save.
        If _isDeleted And Not _isModified Then Exit Sub

        conn = New OleDbConnection(connectionString)
        sql = ""
        Try
            conn.Open()
            ' The deleted case is checked first, so a record flagged both new and deleted issues a
            ' delete using its current key. The new case comes before the modified case because
            ' new records are also flagged modified.
            If _isDeleted Then
                sql = EmbeddedStrings.ReadString(35934) & mCachedPageID
            ElseIf _isNew Then
                ' Values are concatenated into the statement text, with both dates formatted by
                ' the same format string that the update uses.
                sql = EmbeddedStrings.ReadString(36023) & mOwnerID & EmbeddedStrings.ReadString(5135) & mStartDate.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(36271) & mEndDate.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(5154) & mParentID & EmbeddedStrings.ReadString(5127) & _CategoryID & EmbeddedStrings.ReadString(5127) & mAmount & EmbeddedStrings.ReadString(5127) & mAdjustment & EmbeddedStrings.ReadString(5127) & mIncluded & EmbeddedStrings.ReadString(8028)
            ElseIf _isModified Then
                sql = EmbeddedStrings.ReadString(36282) & mOwnerID & EmbeddedStrings.ReadString(36371) & mStartDate.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(10421) & mEndDate.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(36402) & mParentID & EmbeddedStrings.ReadString(36433) & _CategoryID & EmbeddedStrings.ReadString(23138) & mAmount & EmbeddedStrings.ReadString(23157) & mAdjustment & EmbeddedStrings.ReadString(36462) & mIncluded & EmbeddedStrings.ReadString(23287) & mCachedPageID
            End If
            cmd = New OleDbCommand(sql, conn)
            rowsAffected = cmd.ExecuteNonQuery()
            ' The same command is reused for a scalar query whose result is taken as the new ID.
            ' It runs after deletes and updates too, but the result is kept only when the key is
            ' still zero or negative.
            cmd.CommandText = EmbeddedStrings.ReadString(2395)
            newID = CInt(cmd.ExecuteScalar())
            ' Exactly one affected row counts as success. Zero rows, such as an update for a key
            ' that is not in the table, raises an exception handled below and leaves the flags
            ' unchanged, so the next Save tries again.
            If rowsAffected = 1 Then
                If mCachedPageID <= 0 Then mCachedPageID = newID
                ' Clearing the modified flag after a delete makes a later Save stop at the
                ' deleted-and-clean check.
                _isModified = False
                _isNew = False
            Else
                Throw New Exception(EmbeddedStrings.ReadString(36489))
            End If
        Catch ex As Exception
            ' Failures from any step, including opening the connection, end up here.
            MsgBox(EmbeddedStrings.ReadString(36580) & ex.Message, MsgBoxStyle.OkOnly)
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Sub

#End Region
End Class
