' Describes a CreditCards table with one column per card field (nickname, balance, rate, minimum
' payment), then creates it.
Imports ZenteRex
Public Class DatabaseLoader
    Public Shared Sub CreateDatabase()
        Dim DatabaseTable As New CLS_DatabaseTable("CreditCards")
        With DatabaseTable
            .AddTextColumn("Nickname", 50)
            .AddCurrencyColumn("Balance")
            .AddDoubleColumn("InterestRate")
            .AddCurrencyColumn("MinimumPayment")
            .Create()
        End With
    End Sub

End Class
