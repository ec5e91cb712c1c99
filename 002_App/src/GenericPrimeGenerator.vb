' Generates an RSA key pair from random probable primes. Initialize must run first.
' GenerateKeyPair draws p and q, derives the private exponent and CRT values, and returns them in
' an ItemPair. RandomBitSource checks and carries the generator and target bit count.
Imports System.Security.Cryptography

Friend Class KeyPairGenerator

    Private Const DefaultCodeLength As Int32 = 12
    Private parameters As RandomCodeGenerator
    Private Shared ReadOnly PublicExponent As BigNumber = BigNumber.ValueOf(65537L)

    ''' <summary>
    ''' A RandomCodeGenerator is kept as is. Any other source is wrapped with exponent 65537 and 12
    ''' as the primality-test argument.
    ''' </summary>
    Friend Sub Initialize(ByVal source As RandomBitSource)

        If TypeOf source Is RandomCodeGenerator Then

            parameters = CType(source, RandomCodeGenerator)

        Else

            parameters = New RandomCodeGenerator(PublicExponent, source.Random, source.BitCount, DefaultCodeLength)

        End If

    End Sub

    Friend Function GenerateKeyPair() As ItemPair

        Dim pBitLength As Int32
        Dim qBitLength As Int32
        Dim n, dP, exponent, temp, phi As BigNumber
        Dim dQ, qInv, qMinus1 As BigNumber
        Dim d, pMinus1 As BigNumber
        Dim p, q As BigNumber
        Dim privateKey As PrivateKeyPart
        Dim crtParts As CrtComponents

        ' Splits the modulus size, giving p the extra bit when odd: 1025 bits yields 513 for p and
        ' 512 for q.
        pBitLength = (parameters.BitCount + 1) \ 2
        qBitLength = parameters.BitCount - pBitLength

        exponent = parameters.CharSet

        Do

            p = New BigNumber(pBitLength, 1, parameters.Random)

            If Not p.Mod(exponent).Equals(BigNumber.One) Then

                If p.IsProbablePrime(parameters.CodeLength) Then

                    ' The gcd test keeps e invertible modulo p-1, which ModInverse below relies
                    ' on.
                    If exponent.Gcd(p.Subtract(BigNumber.One)).Equals(BigNumber.One) Then

                        Exit Do

                    End If

                End If

            End If

        Loop

        Do

            q = New BigNumber(qBitLength, 1, parameters.Random)

            If Not q.Equals(p) Then

                If Not q.Mod(exponent).Equals(BigNumber.One) Then

                    If q.IsProbablePrime(parameters.CodeLength) Then

                        If exponent.Gcd(q.Subtract(BigNumber.One)).Equals(BigNumber.One) Then

                            n = p.Multiply(q)

                            ' The product of two such primes can come out one bit short, so q is
                            ' redrawn until n has exactly BitCount bits.
                            If n.BitLength = parameters.BitCount Then

                                Exit Do

                            End If

                            p = p.Max(q)

                        End If

                    End If

                End If

            End If

        Loop

        ' Puts the larger prime in p; qInv below is q's inverse modulo p.
        If p.CompareTo(q) < 0 Then

            temp = p
            p = q
            q = temp

        End If

        pMinus1 = p.Subtract(BigNumber.One)
        qMinus1 = q.Subtract(BigNumber.One)

        phi = pMinus1.Multiply(qMinus1)
        ' d is e's inverse modulo (p-1)(q-1); dP and dQ reduce it per prime for CRT use.
        d = exponent.ModInverse(phi)

        dP = d.Remainder(pMinus1)

        dQ = d.Remainder(qMinus1)
        qInv = q.ModInverse(p)

        privateKey = New PrivateKeyPart(False, n, exponent)
        crtParts = New CrtComponents(n, exponent, d, p, q, dP, dQ, qInv)
        Return New ItemPair(privateKey, crtParts)

    End Function


End Class


Friend Class RandomBitSource

    Private m_random As RNGCryptoServiceProvider
    Private m_bitCount As Int32

    Friend Sub New(ByVal rng As RNGCryptoServiceProvider, ByVal bits As Int32)

        ' Rejects a missing generator and a bit count below 1.
        If rng Is Nothing Then

            Throw New ArgumentNullException(StringTable.GetString(248399))

        End If

        If bits < 1 Then

            Throw New ArgumentException(StringTable.GetString(248412), StringTable.GetString(248479))

        End If

        Me.m_random = rng
        Me.m_bitCount = bits

    End Sub

    Friend ReadOnly Property Random() As RNGCryptoServiceProvider
        Get
            Return m_random
        End Get
    End Property

    Friend ReadOnly Property BitCount() As Int32
        Get
            Return m_bitCount
        End Get
    End Property

End Class
