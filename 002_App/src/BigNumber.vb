Imports System.Numerics
Imports System.Security.Cryptography

' Arbitrary-precision integer used by KeyPairGenerator (GenericPrimeGenerator.vb), over System.Numerics.BigInteger.
Friend Class BigNumber
    Private Shared ReadOnly Bases As Integer() = {2, 3, 5, 7, 11, 13, 17, 19, 23, 29, 31, 37, 41, 43, 47, 53}
    Friend Shared ReadOnly One As New BigNumber(BigInteger.One)
    Private ReadOnly _value As BigInteger

    Private Sub New(ByVal value As BigInteger)
        _value = value
    End Sub

    ' A random probable prime of exactly bitLength bits.
    Friend Sub New(ByVal bitLength As Integer, ByVal certainty As Integer, ByVal random As RandomNumberGenerator)
        Dim data((bitLength + 7) \ 8) As Byte
        Do
            random.GetBytes(data)
            data(data.Length - 1) = 0
            Dim topBit As Integer = (bitLength - 1) Mod 8
            data(data.Length - 2) = CByte((data(data.Length - 2) And ((1 << (topBit + 1)) - 1)) Or (1 << topBit))
            data(0) = data(0) Or CByte(1)
            _value = New BigInteger(data)
        Loop Until IsPrime(_value, certainty)
    End Sub

    Friend Shared Function ValueOf(ByVal value As Long) As BigNumber
        Return New BigNumber(New BigInteger(value))
    End Function

    Friend ReadOnly Property BitLength As Integer
        Get
            Dim n As Integer = 0
            Dim x As BigInteger = BigInteger.Abs(_value)
            While x > 0
                x >>= 1
                n += 1
            End While
            Return n
        End Get
    End Property

    Friend Function IsProbablePrime(ByVal certainty As Integer) As Boolean
        Return IsPrime(_value, certainty)
    End Function

    ' Miller-Rabin with (certainty + 1) \ 2 fixed small-prime bases.
    Private Shared Function IsPrime(ByVal n As BigInteger, ByVal certainty As Integer) As Boolean
        If n < 2 Then Return False
        Dim rounds As Integer = Math.Min(Bases.Length, Math.Max(1, (certainty + 1) \ 2))
        For i As Integer = 0 To Bases.Length - 1
            If n = Bases(i) Then Return True
            If n Mod Bases(i) = 0 Then Return False
        Next
        Dim d As BigInteger = n - 1
        Dim s As Integer = 0
        While d.IsEven
            d >>= 1
            s += 1
        End While
        For i As Integer = 0 To rounds - 1
            Dim x As BigInteger = BigInteger.ModPow(Bases(i), d, n)
            If x = 1 OrElse x = n - 1 Then Continue For
            Dim composite As Boolean = True
            For r As Integer = 1 To s - 1
                x = BigInteger.ModPow(x, 2, n)
                If x = n - 1 Then composite = False : Exit For
            Next
            If composite Then Return False
        Next
        Return True
    End Function

    Friend Function [Mod](ByVal m As BigNumber) As BigNumber
        Dim r As BigInteger = BigInteger.Remainder(_value, m._value)
        If r < 0 Then r += m._value
        Return New BigNumber(r)
    End Function

    Friend Function Remainder(ByVal m As BigNumber) As BigNumber
        Return New BigNumber(BigInteger.Remainder(_value, m._value))
    End Function

    Friend Function Gcd(ByVal other As BigNumber) As BigNumber
        Return New BigNumber(BigInteger.GreatestCommonDivisor(_value, other._value))
    End Function

    Friend Function Subtract(ByVal other As BigNumber) As BigNumber
        Return New BigNumber(_value - other._value)
    End Function

    Friend Function Multiply(ByVal other As BigNumber) As BigNumber
        Return New BigNumber(_value * other._value)
    End Function

    Friend Function Max(ByVal other As BigNumber) As BigNumber
        Return If(CompareTo(other) >= 0, Me, other)
    End Function

    Friend Function CompareTo(ByVal other As BigNumber) As Integer
        Return _value.CompareTo(other._value)
    End Function

    ' The inverse of this number modulo m (extended Euclid).
    Friend Function ModInverse(ByVal m As BigNumber) As BigNumber
        Dim a As BigInteger = [Mod](m)._value, b As BigInteger = m._value
        Dim x0 As BigInteger = 1, x1 As BigInteger = 0
        While b <> 0
            Dim q As BigInteger = BigInteger.Divide(a, b)
            Dim t As BigInteger = b : b = a - q * b : a = t
            t = x1 : x1 = x0 - q * x1 : x0 = t
        End While
        If a <> 1 Then Throw New ArithmeticException()
        Return New BigNumber(x0).Mod(m)
    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim other As BigNumber = TryCast(obj, BigNumber)
        Return other IsNot Nothing AndAlso _value.Equals(other._value)
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return _value.GetHashCode()
    End Function
End Class

' The RSA key parts KeyPairGenerator returns in an ItemPair: public part (not private) and CRT private part.
Friend Class PrivateKeyPart
    Inherits FlagHolder
    Friend ReadOnly Modulus As BigNumber
    Friend ReadOnly Exponent As BigNumber

    Friend Sub New(ByVal isPrivate As Boolean, ByVal modulus As BigNumber, ByVal exponent As BigNumber)
        MyBase.New(isPrivate)
        Me.Modulus = modulus
        Me.Exponent = exponent
    End Sub
End Class

Friend Class CrtComponents
    Inherits PrivateKeyPart
    Friend ReadOnly PublicExponent, P, Q, DP, DQ, QInv As BigNumber

    Friend Sub New(ByVal modulus As BigNumber, ByVal publicExponent As BigNumber, ByVal privateExponent As BigNumber, ByVal p As BigNumber, ByVal q As BigNumber, ByVal dP As BigNumber, ByVal dQ As BigNumber, ByVal qInv As BigNumber)
        MyBase.New(True, modulus, privateExponent)
        Me.PublicExponent = publicExponent
        Me.P = p : Me.Q = q : Me.DP = dP : Me.DQ = dQ : Me.QInv = qInv
    End Sub
End Class
