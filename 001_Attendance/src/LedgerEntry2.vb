Imports System.Data.OleDb

''' <summary>
''' One billing entry of an account ledger. It keeps the amount in hundredths, derives base, tax,
''' discount and total from its group, and saves itself by its new, dirty and deleted flags.
''' </summary>
Public Class LedgerEntry2
    Inherits KeyedItem(Of LedgerEntry2)

#Region "Enums"

    ''' <summary>
    ''' Stored as a byte and written with the UnsignedTinyInt type, so values must stay within 1 to
    ''' 26 as declared.
    ''' </summary>
    Public Enum Multiplicity As Byte
        [Single] = 1
        Septendecuple = 17
        Octodecuple = 18
        Quadruple = 4
        Novemdecuple = 19
        Vigintuple = 20
        Quintuple = 5
        Sextuple = 6
        [Double] = 2
        Septuple = 7
        Octuple = 8
        Triple = 3
        Nonuple = 9
        Duovigintuple = 22
        Trevigintuple = 23
        Decuple = 10
        Quattuordecuple = 14
        Sexdecuple = 16
        Quattuorvigintuple = 24
        Quinvigintuple = 25
        Sexvigintuple = 26
        Undecuple = 11
        Duodecuple = 12
        Tredecuple = 13
        Quindecuple = 15
        Unvigintuple = 21
    End Enum

#End Region

#Region "Campos"

    ''' <summary>
    ''' -1 marks an entry without a stored id. A successful save replaces any id of 0 or below.
    ''' </summary>
    Dim _Id As Integer = -1
    Dim _GroupId As Integer
    Dim _LinkId As Integer
    Dim _Kind As Multiplicity
    Dim _Reversed As Boolean
    Dim _Timestamp As JasperDate = New JasperDate()
    Dim _Amount As Integer
    Dim _Rate As Single
    Dim _Quantity As Byte
    Dim _Taxable As Boolean
    Dim _Discounted As Boolean
    Dim _LinkedItem As Account
    Dim _Group As AccountRecord
    Dim _IsValid As Boolean = True
#End Region

#Region "CONSTRUCTOR"

    ''' <summary>
    ''' Constructor sin parámetros
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        ' A fresh entry is new but not dirty, so its first save inserts.
        Me._isNew = True
        Me._isModified = False
    End Sub

    ''' <summary>
    ''' Constructor que carga una clase desde un objeto DataReader
    ''' </summary>
    ''' <param name="rd"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal rd As IDataReader, Optional ByVal WithoutcError As Boolean = False)
        MyBase.New()
        Try
            ' Each field is set only when the column value has exactly the expected type. DBNull
            ' or any other type leaves the default, so a row without an integer id keeps _Id at
            ' -1.
            If TypeOf rd.Item(EmbeddedStrings.ReadString(2655)) Is Integer Then Me._Id = CInt(rd.Item(EmbeddedStrings.ReadString(2655)))
            If TypeOf rd.Item(EmbeddedStrings.ReadString(1518)) Is Integer Then Me._GroupId = CInt(rd.Item(EmbeddedStrings.ReadString(1518)))
            If TypeOf rd.Item(EmbeddedStrings.ReadString(2662)) Is Integer Then Me._LinkId = CInt(rd.Item(EmbeddedStrings.ReadString(2662)))
            If TypeOf rd.Item(EmbeddedStrings.ReadString(1578)) Is Byte Then Me._Kind = CType(CByte(rd.Item(EmbeddedStrings.ReadString(1578))), Multiplicity)
            If TypeOf rd.Item(EmbeddedStrings.ReadString(1682)) Is Boolean Then Me._Reversed = CBool(rd.Item(EmbeddedStrings.ReadString(1682)))
            ' The date is stored as a Short day number. SaveToDatabase writes it back through
            ' DayNumber as SmallInt, so it must fit that range.
            If TypeOf rd.Item(EmbeddedStrings.ReadString(1595)) Is Short Then Me._Timestamp = New JasperDate(CInt(CShort(rd.Item(EmbeddedStrings.ReadString(1595)))))

            ' The amount and rate come from the same column. The value's runtime type decides
            ' which field gets it: Integer goes to _Amount in hundredths, Single goes to _Rate.
            ' The other field keeps its default.
            If TypeOf rd.Item(EmbeddedStrings.ReadString(1626)) Is Integer Then Me._Amount = CInt(rd.Item(EmbeddedStrings.ReadString(1626)))
            If TypeOf rd.Item(EmbeddedStrings.ReadString(1626)) Is Single Then Me._Rate = CSng(rd.Item(EmbeddedStrings.ReadString(1626)))

            If TypeOf rd.Item(EmbeddedStrings.ReadString(1645)) Is Byte Then Me._Quantity = CByte(rd.Item(EmbeddedStrings.ReadString(1645)))
            If TypeOf rd.Item(EmbeddedStrings.ReadString(1664)) Is Boolean Then Me._Taxable = CBool(rd.Item(EmbeddedStrings.ReadString(1664)))
            If TypeOf rd.Item(EmbeddedStrings.ReadString(1673)) Is Boolean Then Me._Discounted = CBool(rd.Item(EmbeddedStrings.ReadString(1673)))
        Catch ex As Exception
            ' Any read failure only marks the entry invalid. Fields read before the failure keep
            ' their values and later ones stay at their defaults.
            Me._IsValid = False
        End Try
    End Sub

#End Region

#Region "MÉTODOS"

    ''' <summary>
    ''' Obtiene una descripción de texto del movimiento
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Overrides Function toString() As String
        Dim str As String = ""
        Dim iva As String = ""

        If _Reversed Then iva = EmbeddedStrings.ReadString(1)
        Dim nombre As String = ""
        Dim bultos As String = ""
        Dim fecha As String
        ' Kinds not listed here, such as Undecuple or Unvigintuple, return an empty string.
        Select Case Me._Kind
            Case Multiplicity.Single
                str = EmbeddedStrings.ReadString(12)
                If _Reversed Then str = EmbeddedStrings.ReadString(57)
            Case Multiplicity.Nonuple
                ' The quantity prefix appears only when it is above zero, and the extra suffix
                ' only when it is above one.
                If _Quantity > 0 Then bultos = _Quantity & EmbeddedStrings.ReadString(112)
                If _Quantity > 1 Then bultos += EmbeddedStrings.ReadString(123)
                str = bultos & EmbeddedStrings.ReadString(126)
                If _Reversed Then str = bultos & EmbeddedStrings.ReadString(157)
            Case Multiplicity.Double
                str = EmbeddedStrings.ReadString(198)
            Case Multiplicity.Triple
                str = EmbeddedStrings.ReadString(241)
            Case Multiplicity.Quadruple
                fecha = Timestamp.ToString(EmbeddedStrings.ReadString(280))
                str = fecha & EmbeddedStrings.ReadString(289) & iva & EmbeddedStrings.ReadString(292)
                If _Reversed Then str = fecha & EmbeddedStrings.ReadString(309)
            Case Multiplicity.Quintuple
                ' The suffix is used for any quantity other than 1, including 0. The reversed text
                ' below uses a different suffix.
                If _Quantity <> 1 Then nombre = EmbeddedStrings.ReadString(123)
                str = EmbeddedStrings.ReadString(338) & nombre & EmbeddedStrings.ReadString(365) & Timestamp.ToString(EmbeddedStrings.ReadString(370))
                If _Reversed Then
                    If _Quantity <> 1 Then nombre = EmbeddedStrings.ReadString(391)
                    str = EmbeddedStrings.ReadString(396) & nombre & EmbeddedStrings.ReadString(365) & Timestamp.ToString(EmbeddedStrings.ReadString(370))
                End If
            Case Multiplicity.Sextuple
                ' Dates in or before the year 2000 get fixed text without a date.
                If Timestamp.Year > 2000 Then
                    str = Timestamp.ToString(EmbeddedStrings.ReadString(419)) & EmbeddedStrings.ReadString(436)
                Else
                    str = EmbeddedStrings.ReadString(477)
                End If
            Case Multiplicity.Septuple
                str = EmbeddedStrings.ReadString(516)
            Case Multiplicity.Octuple
                str = EmbeddedStrings.ReadString(529)
            Case Multiplicity.Decuple
                str = Timestamp.ToString(EmbeddedStrings.ReadString(419)) & EmbeddedStrings.ReadString(564)
                If _Reversed Then
                    str = Timestamp.ToString(EmbeddedStrings.ReadString(419)) & EmbeddedStrings.ReadString(595)
                End If
            Case Multiplicity.Quattuordecuple
                str = EmbeddedStrings.ReadString(642)
            Case Multiplicity.Sexdecuple
                str = EmbeddedStrings.ReadString(663)
            Case Multiplicity.Novemdecuple
                str = EmbeddedStrings.ReadString(696) & Timestamp.ToString(EmbeddedStrings.ReadString(419))
                If _Reversed Then
                    str = EmbeddedStrings.ReadString(753) & Timestamp.ToString(EmbeddedStrings.ReadString(419))
                End If
            Case Multiplicity.Vigintuple
                str = EmbeddedStrings.ReadString(822)
                If _Reversed Then str = EmbeddedStrings.ReadString(859)
            Case Multiplicity.Septendecuple
                str = EmbeddedStrings.ReadString(908)
                If _Reversed Then str = EmbeddedStrings.ReadString(995)
            Case Multiplicity.Octodecuple
                str = EmbeddedStrings.ReadString(1096)
                If _Reversed Then str = EmbeddedStrings.ReadString(1169)
            Case Multiplicity.Trevigintuple
                str = EmbeddedStrings.ReadString(1254)
                If _Reversed Then str = EmbeddedStrings.ReadString(1311)
            Case Multiplicity.Duovigintuple
                str = EmbeddedStrings.ReadString(1380)
                If _Reversed Then str = EmbeddedStrings.ReadString(1433)
        End Select

        Return str
    End Function


    ''' <summary>
    ''' Does not mark the entry dirty.
    ''' </summary>
    Public Sub SetId(ByVal Newcode As Integer)
        _Id = Newcode
    End Sub

    ''' <summary>
    ''' Also registers the entry with the group and copies its id. Unlike the Group setter, it does
    ''' not mark the entry dirty, and it leaves GroupId unchanged when given Nothing.
    ''' </summary>
    Public Sub AssignGroup(ByVal nuevo As AccountRecord)
        _Group = nuevo
        If nuevo IsNot Nothing Then
            nuevo.AddEntry(Me)
            _GroupId = nuevo.PrimaryKey
        End If
    End Sub

    Public Function IsBasicKind() As Boolean
        Select Case _Kind
            Case Multiplicity.Vigintuple, _
                 Multiplicity.Novemdecuple, _
                 Multiplicity.Quadruple
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsExtendedKind() As Boolean
        Select Case _Kind
            Case Multiplicity.Nonuple, _
                 Multiplicity.Duovigintuple, _
                 Multiplicity.Trevigintuple
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsSingleKind() As Boolean
        Select Case _Kind
            Case Multiplicity.Octodecuple, _
                 Multiplicity.Septendecuple, _
                 Multiplicity.Single
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsDecuple() As Boolean
        Select Case _Kind
            Case Multiplicity.Decuple
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsPairKind() As Boolean
        Select Case _Kind
            Case Multiplicity.Double, _
                 Multiplicity.Sextuple
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' The union of the basic, extended, single and Decuple kinds. Pair kinds and unlisted kinds
    ''' return False.
    ''' </summary>
    Public Function IsSpecialKind() As Boolean
        If IsBasicKind() Then
            Return True
        ElseIf IsExtendedKind() Then
            Return True
        ElseIf IsSingleKind() Then
            Return True
        ElseIf IsDecuple() Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Guarda, actualiza o elimina el registro en la base de datos
    ''' </summary>
    ''' <param name="connString">Cadena de conexión</param>
    ''' <remarks></remarks>
    Public Sub SaveToDatabase(ByVal connString As String)
        Dim cmd As OleDbCommand
        Dim cn As OleDbConnection
        Dim pGroup, pLink, pKind, pDate, pAmount, pQuantity, pTaxable, pDiscounted, pReversed, pId As OleDbParameter
        Dim sql As String
        Dim newId, rows As Integer

        ' Nothing is sent unless the entry is dirty, new or deleted.
        If Not _isModified And Not _isNew And Not _isDeleted Then Exit Sub

        pGroup = New OleDbParameter(EmbeddedStrings.ReadString(1518), OleDbType.Integer)
        pLink = New OleDbParameter(EmbeddedStrings.ReadString(1559), OleDbType.Integer)
        pKind = New OleDbParameter(EmbeddedStrings.ReadString(1578), OleDbType.UnsignedTinyInt)
        pDate = New OleDbParameter(EmbeddedStrings.ReadString(1595), OleDbType.SmallInt)
        pAmount = New OleDbParameter(EmbeddedStrings.ReadString(1626), OleDbType.Integer)
        pQuantity = New OleDbParameter(EmbeddedStrings.ReadString(1645), OleDbType.UnsignedTinyInt)
        pTaxable = New OleDbParameter(EmbeddedStrings.ReadString(1664), OleDbType.Boolean)
        pDiscounted = New OleDbParameter(EmbeddedStrings.ReadString(1673), OleDbType.Boolean)
        pReversed = New OleDbParameter(EmbeddedStrings.ReadString(1682), OleDbType.Boolean)
        pId = New OleDbParameter(EmbeddedStrings.ReadString(1705), OleDbType.Integer)

        pGroup.Value = _GroupId
        pLink.Value = _LinkId
        pKind.Value = _Kind
        pDate.Value = _Timestamp.DayNumber
        pAmount.Value = _Amount
        pQuantity.Value = _Quantity
        pTaxable.Value = _Taxable
        pDiscounted.Value = _Discounted
        pReversed.Value = _Reversed
        pId.Value = _Id

        cn = New OleDbConnection(connString)
        cn.Open()
        cmd = New OleDbCommand()
        sql = ""
        Try
            ' Deletion wins over the new and dirty flags. The id is appended as text and no
            ' parameters are bound.
            If _isDeleted Then
                sql = EmbeddedStrings.ReadString(1712) & CStr(_Id)
                cmd.CommandText = sql
            ElseIf _isNew Then
                sql = EmbeddedStrings.ReadString(1787)
                cmd.CommandText = sql
                ' OLE DB binds parameters by position, so this array order must match the
                ' placeholders in the command text.
                cmd.Parameters.AddRange(New OleDbParameter() {pGroup, pLink, pKind, pDate, pAmount, pQuantity, pTaxable, pDiscounted, pReversed})
                CommandHelper.PrepareParameters(cmd.Parameters)
            ElseIf _isModified Then
                sql = EmbeddedStrings.ReadString(2091)
                cmd.CommandText = sql
                ' Same order as the insert, with the id appended last for the update's key.
                cmd.Parameters.AddRange(New OleDbParameter() {pGroup, pLink, pKind, pDate, pAmount, pQuantity, pTaxable, pDiscounted, pReversed, pId})
                CommandHelper.PrepareParameters(cmd.Parameters)
            End If
            cmd.Connection = cn
            rows = cmd.ExecuteNonQuery()
            ' The same command object is reused for a second query, whose scalar becomes newId.
            ' This happens after every save, including deletes and updates.
            cmd.CommandText = EmbeddedStrings.ReadString(2395)
            newId = CInt(cmd.ExecuteScalar())
            ' Exactly one affected row counts as success. Anything else throws, and the flags stay
            ' set, so a later save retries the same action.
            If rows = 1 Then
                ' Only an entry without a stored id (-1 or 0) takes the new id; an existing id is
                ' never overwritten.
                If _Id <= 0 Then _Id = newId
                _isModified = False
                _isNew = False
            Else
                Throw New Exception(EmbeddedStrings.ReadString(2432))
            End If
        Catch ex As Exception
            ' Errors never reach the caller; they are only shown in a message box. Callers can
            ' tell failure only by the flags staying set.
            MsgBox(EmbeddedStrings.ReadString(2511) & ex.Message)
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

#End Region

#Region "PROPIEDADES"

    ''' <summary>
    ''' Obtiene el Id del registro en la base de datos
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property PrimaryKey() As Integer
        Get
            Return _Id
        End Get

    End Property

    Public Property GroupId() As Integer
        Get
            Return _GroupId
        End Get
        Set(ByVal value As Integer)
            ' Does not mark the entry dirty, so changing only this value is not saved.
            _GroupId = value
        End Set
    End Property

    Public Property LinkId() As Integer
        Get
            Return _LinkId
        End Get
        Set(ByVal Value As Integer)
            _LinkId = Value
            _isModified = True
        End Set
    End Property

    Public Property LinkedItem() As Account
        Get
            Return _LinkedItem
        End Get
        Set(ByVal value As Account)
            _LinkedItem = value
            ' The link id follows the item only when the item has a positive id. This setter does
            ' not mark the entry dirty.
            If value IsNot Nothing AndAlso value.PrimaryKey > 0 Then _LinkId = value.PrimaryKey
        End Set
    End Property

    Public Property Kind() As Multiplicity
        Get
            Return _Kind
        End Get
        Set(ByVal Value As Multiplicity)
            _Kind = Value
            _isModified = True
        End Set
    End Property

    Public Property Timestamp() As Date
        Get
            Return _Timestamp.Date
        End Get
        Set(ByVal Value As Date)
            _Timestamp.Date = Value
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el importe; se guarda en centésimos
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Amount() As Decimal
        Get
            ' Stored in hundredths: setting 12.34 keeps 1234. CInt rounds half to even, so 0.125
            ' keeps 12. The Integer field limits the value to about ±21,474,836.47, and larger
            ' values throw OverflowException.
            Return _Amount / 100
        End Get
        Set(ByVal Value As Decimal)
            _Amount = CInt(Value * 100)
            _isModified = True
        End Set
    End Property

    Public Property Rate() As Single
        Get
            Return _Rate
        End Get
        Set(ByVal Value As Single)
            ' Does not mark the entry dirty.
            _Rate = Value
        End Set
    End Property

    Public Property Quantity() As Byte
        Get
            Return _Quantity
        End Get
        Set(ByVal Value As Byte)
            _Quantity = Value
            _isModified = True
        End Set
    End Property

    Public Property Taxable() As Boolean
        Get
            Return _Taxable
        End Get
        Set(ByVal Value As Boolean)
            _Taxable = Value
            _isModified = True
        End Set
    End Property

    Public Property Discounted() As Boolean
        Get
            Return _Discounted
        End Get
        Set(ByVal Value As Boolean)
            _Discounted = Value
            _isModified = True
        End Set
    End Property

    Public Property Reversed() As Boolean
        Get
            Return _Reversed
        End Get
        Set(ByVal Value As Boolean)
            _Reversed = Value
            _isModified = True
        End Set
    End Property

    Public Property Group() As AccountRecord
        Get
            Return _Group
        End Get
        Set(ByVal value As AccountRecord)
            ' Clearing the group, or giving a group without a positive id, resets GroupId to 0.
            _Group = value
            If value IsNot Nothing AndAlso value.PrimaryKey > 0 Then
                _GroupId = value.PrimaryKey
            Else
                _GroupId = 0
            End If
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property IsValid() As Boolean
        Get
            Return _IsValid
        End Get
    End Property

#End Region

#Region "Campos Calculados"

    Public ReadOnly Property TaxAmount() As Decimal
        Get
            If Taxable AndAlso _Group IsNot Nothing Then
                ' The group's Amount is used as a multiplier. Example: base 10 and factor 0.21
                ' give 2.1. Without a group, the result is 0.
                Return BaseAmount * _Group.Amount
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property DiscountAmount() As Decimal
        Get
            If Discounted AndAlso _Group IsNot Nothing Then
                ' Total adds this value, so any reduction must come from the sign of the group's
                ' Balance.
                Return BaseAmount * _Group.Balance
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property BaseAmount() As Decimal
        Get
            Dim d As Decimal = Amount
            ' A zero amount falls back to the rate. Example: amount 0, rate 2.5, quantity 4 gives
            ' 10. A quantity of 0 always gives 0.
            If d = 0 Then d = CDec(_Rate)
            Return d * Quantity
        End Get
    End Property

    Public ReadOnly Property Total() As Decimal
        Get
            Return BaseAmount + TaxAmount + DiscountAmount
        End Get
    End Property

#End Region

#Region "Métodos Generales"
    ''' <summary>
    ''' Copia los valores de una instancia en otra
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub CopyValues(ByVal destino As LedgerEntry2, ByVal origen As LedgerEntry2)
        ' Or evaluates both operands. Either side being Nothing leaves the destination untouched.
        If destino Is Nothing Or origen Is Nothing Then Return
        With destino
            ._Id = origen._Id
            ._GroupId = origen._GroupId
            ._LinkId = origen._LinkId
            ._LinkedItem = origen._LinkedItem
            ._Kind = origen._Kind
            ._Timestamp = origen._Timestamp
            ._Amount = origen._Amount
            ._Quantity = origen._Quantity
            ._Taxable = origen._Taxable
            ._Discounted = origen._Discounted
            ._Reversed = origen._Reversed
            ._Group = origen._Group
            ._IsValid = origen._IsValid
        End With
    End Sub

#End Region

End Class
