Friend Class PaymentTransaction
End Class
