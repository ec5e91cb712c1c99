''' <summary>
''' Extends RandomBitSource by storing a BigNumber character set and a code length; the constructor
''' passes the RNGCryptoServiceProvider and bit count to the base class. Both stored values are
''' fixed at construction and exposed read-only.
''' </summary>
Friend Class RandomCodeGenerator
    Inherits RandomBitSource

    Private ReadOnly _charSet As BigNumber
    Private ReadOnly _codeLength As Integer

    Friend Sub New(pCharSet As BigNumber, pRandom As System.Security.Cryptography.RNGCryptoServiceProvider, pBitCount As Integer, pCodeLength As Integer)
        MyBase.New(pRandom, pBitCount)
        _charSet = pCharSet
        _codeLength = pCodeLength
    End Sub

    Friend ReadOnly Property CharSet As BigNumber
        Get
            Return _charSet
        End Get
    End Property

    Friend ReadOnly Property CodeLength As Integer
        Get
            Return _codeLength
        End Get
    End Property
End Class
