' Pairs an Account with a Decimal amount and keeps those pairs in a collection that can look up
' the pair belonging to a given Account object.
Imports System.Windows.Forms
Imports System.Data.Common
Imports JasperDataLayer

Partial Public Class AttendanceReportForm2
    Inherits System.Windows.Forms.Form

    Partial Private Class AccountTotal

        Private _key As Account
        Private _amount As Decimal

        Public Property Key As Account
            Get
                Return _key
            End Get
            Set(value As Account)
                _key = value
            End Set
        End Property

        Public Property Amount As Decimal
            Get
                Return _amount
            End Get
            Set(value As Decimal)
                _amount = value
            End Set
        End Property

    End Class

    Private Class AccountTotals
        Inherits JasperDataLayer.BaseCollection(Of AccountTotal)

        ''' <summary>
        ''' Scans in order and returns the first entry whose Key is the very same Account object,
        ''' because Is compares references, so an equal but distinct Account is not found.
        ''' </summary>
        Friend Function FindByKey(key As Account) As AccountTotal
            ' A Nothing key returns Nothing at once, so entries stored with a Nothing Key are
            ' never matched.
            If key Is Nothing Then
                Return Nothing
            Else
                For Each o As AccountTotal In Me
                    If o.Key Is key Then Return o
                Next
                Return Nothing
            End If
        End Function

    End Class

End Class
