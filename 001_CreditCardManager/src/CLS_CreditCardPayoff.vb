' Holds one credit card's terms together with running payoff totals and a list of per-payment
' records.
Imports System
Public Class CLS_CreditCardPayoff
    Public Nickname As String
    Public OriginalBalance As Double
    Public Balance As Double
    Public Rate As Double
    Public Minimum As Double

    Public CurrentPayment As Double
    Public CurrentInterest As Double
    Public TotalPayments As Double
    Public TotalInterest As Double
    Public PayoffDate As DateTime
    Public PaidOff As Boolean = False
    Public Payments As List(Of CLS_Payment) = New List(Of CLS_Payment)

    'constructor
    Public Sub New(ByVal p_Nickname As String, ByVal p_Balance As Double, ByVal p_rate As Double, ByVal p_minimum As Double)
        Nickname = p_Nickname
        Balance = p_Balance
        Rate = p_rate
        Minimum = p_minimum
        ' OriginalBalance starts equal to Balance, so the starting amount is still available after
        ' Balance changes.
        OriginalBalance = p_Balance
    End Sub

    ''' <summary>
    ''' Each record keeps one payment's date and amount, the interest for that period, and the
    ''' balance at that point.
    ''' </summary>
    Public Class CLS_Payment
        Public PaymentDate As DateTime
        Public PaymentAmount As Double
        Public PeriodInterest As Double
        Public CurrentBalance As Double
    End Class
End Class
