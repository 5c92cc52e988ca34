Option Explicit On
Imports System.Collections.Generic
Imports ZenteRex


Public Class FRP_PayoffSchedule
    Private m_tbc As ZenteRex.CTL_TabControl

    ''' <summary>
    ''' Reports built by this form are added to this tab control.
    ''' </summary>
    Public Sub New(ByRef p_tbc As ZenteRex.CTL_TabControl)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_tbc = p_tbc
    End Sub
    Private Sub FRP_PayoffSchedule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlHeader.MONSetImage(My.Resources.Chart_Line)
        cmdMoveDown.MonSetImage(My.Resources.Navigation_Arrow_Down)
        cmdMoveUp.MonSetImage(My.Resources.Navigation_Arrow_Up)
        cmdRemove.MonSetImage(My.Resources.Symbol_Delete)
        cmdReset.MonSetImage(My.Resources.Symbol_Refresh)
        ' The highest rate comes first, so by default the extra goes to the most expensive card.
        ' The user can change this order with the move buttons.
        Dim dtsData As DataSet = g.Data.GetData("SELECT Nickname, InterestRate, Balance, MinimumPayment FROM CreditCards ORDER BY InterestRate Desc")
        grdCreditCards.DataSource = dtsData.Tables(0)
        CalculateMinimumPaymentTotal()
    End Sub
    Private Sub CalculateMinimumPaymentTotal()
        Dim intCurRow As Integer
        Dim dblAmount As Double

        For intCurRow = 0 To grdCreditCards.Rows.Count - 1
            dblAmount += grdCreditCards.Rows(intCurRow).Cells("MinimumPayment").Value
        Next
        lblPayoffTotal.Text = "Your minimum payments total:  $" & CType(dblAmount, String)
    End Sub
    Private Sub ctlFooter_MONCancel() Handles ctlFooter.MONCancel
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ctlFooter_MONOK() Handles ctlFooter.MONOK
        '-----------------------------------------------------------------------
        ' PURPOSE:
        '   -Validate the form elements
        '   -Build the payoff schedule and add the selected reports
        ' CALLED FROM:
        '   ctlFooter.MONOK
        ' CALLS:
        '   various controls
        '-----------------------------------------------------------------------
        If Not IsNumeric(txtExtraPayment.Text) Then
            ' Text that is empty or not a number would fail the conversion to Double when the
            ' schedule is calculated.
            MsgBox("You must enter an extra payment amount, even if it is 0", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' With no rows the schedule would end on its first pass and produce an empty report.
        If grdCreditCards.Rows.Count = 0 Then
            MsgBox("You must have at least one credit card in the list to create a payoff report", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Dim lstPayoff As New List(Of CLS_CreditCardPayoff)
        Dim INS_Payoff As CLS_CreditCardPayoff
        Dim row As DataGridViewRow

        For Each row In grdCreditCards.Rows
            ' The grid holds the rate as a percent, so 18 becomes 0.18. Every calculation below
            ' uses the fraction.
            INS_Payoff = New CLS_CreditCardPayoff(CType(row.Cells("NickName").Value, String), _
                                                CType(row.Cells("Balance").Value, Double), _
                                                CType(row.Cells("InterestRate").Value / 100, Double), _
                                                CType(row.Cells("MinimumPayment").Value, Double))
            lstPayoff.Add(INS_Payoff)
        Next

        ' On False the message has already been shown, and the form stays open so the amount can
        ' be changed.
        If CalculatePayoffSchedule(CType(txtExtraPayment.Text, Double), CType(txtStartDate.Text, Date), lstPayoff) = False Then Exit Sub

        If optDetailed.Checked = True Or optBoth.Checked = True Then
            Dim ContainerDataset As DataSet = GetPayoffDetailDataset(lstPayoff)
            ' Fill the dataset into the report for it to be ready for the event to fire
            Dim rows As DataRow() = ContainerDataset.Tables(0).Select("", "PaymentDate ASC")
            Dim INS_Table As DataTable = ContainerDataset.Tables(0).Clone
            Dim INS_Dataset As New DataSet
            INS_Dataset.Tables.Add(INS_Table)

            Dim INS_NewRow As DataRow
            Dim lngReordered As Integer
            Dim varItem As Object
            Dim INS_ItemArray As Object()

            For Each drow As DataRow In rows
                INS_NewRow = INS_Table.NewRow
                lngReordered = 0

                ' Get all the items for the row
                INS_ItemArray = drow.ItemArray

                ' Move each item into new row
                For Each varItem In INS_ItemArray
                    ' Copying by index works because Clone keeps the same column order as the
                    ' source table.
                    INS_NewRow(lngReordered) = varItem
                    lngReordered += 1
                Next

                INS_Table.Rows.Add(INS_NewRow)
            Next
            ' The detailed report is created by type from the reordered dataset. The summary below
            ' is built as an instance so its labels can be set first.
            m_tbc.MONAddReport("Payoff Schedule", GetType(RPT_PayoffSchedule), INS_Dataset)
        End If
        If optSummary.Checked = True Or optBoth.Checked = True Then
            Dim ContainerDataset As DataSet = GetPayoffSummaryDataset(lstPayoff)

            ' Create the report
            Dim INS_Report As New RPT_PayoffSummary
            ' This early date is a floor, so the first PayoffDate always replaces it and the
            ' latest one wins.
            Dim datTemp As Date = CType("1/1/1000", Date)
            Dim dblInterest As Double = 0
            Dim dblPaidOut As Double = 0
            Dim INS_Credit As CLS_CreditCardPayoff

            For Each INS_Credit In lstPayoff
                If INS_Credit.PayoffDate > datTemp Then datTemp = INS_Credit.PayoffDate
                dblInterest += INS_Credit.TotalInterest
                dblPaidOut += INS_Credit.TotalPayments
            Next

            INS_Report.lblExtraPayment.Text = "Extra Payment Amount:  $" & g.Math.Money(CType(txtExtraPayment.Text, Double))
            INS_Report.lblStartDate.Text = "Start Date:  " & txtStartDate.Text
            INS_Report.lblPayoffDate.Text = "Payoff Date:  " & datTemp.ToShortDateString()
            ' 30.4375 is the average month length (365.25 / 12). Example: 365 days / 30.4375 =
            ' 11.99, which rounds to 12. A payoff in the starting month gives 0.
            INS_Report.lblMonthsToPayoff.Text = "Months To Payoff:  " & CType(Math.Round(datTemp.Subtract(CType(txtStartDate.Text, Date)).Days / 30.4375, 0), String)
            INS_Report.lblInterest.Text = "Total Interest:  $" & g.Math.Money(dblInterest)
            INS_Report.lblPaidOut.Text = "Total Paid Out:  $" & g.Math.Money(dblPaidOut)
            INS_Report.lblPrincipal.Text = "Total Pricipal:  $" & g.Math.Money(dblPaidOut - dblInterest)
            m_tbc.MONAddReport("Payoff Summary", INS_Report, ContainerDataset)
        End If
        Me.Close()
    End Sub
    Public Function GetPayoffDetailDataset(ByRef cards As List(Of CLS_CreditCardPayoff)) As DataSet
        ' Create a dataset to hold all the data to be displayed in the report
        Dim ContainerDataset As New DataSet
        Dim INS_Table As DataTable = ContainerDataset.Tables.Add("Payments")

        ' Add all the columns to the table
        With INS_Table.Columns
            .Add("Nickname")
            .Add("Payment")
            .Add("Interest", GetType(Single))
            .Add("PaymentDate", GetType(Date))
            .Add("Balance", GetType(Double))
        End With

        Dim INS_Creditcard As CLS_CreditCardPayoff
        Dim INS_Payment As CLS_CreditCardPayoff.CLS_Payment
        Dim INS_Row As DataRow

        For Each INS_Creditcard In cards
            For Each INS_Payment In INS_Creditcard.Payments
                INS_Row = INS_Table.NewRow

                INS_Row.Item("Nickname") = INS_Creditcard.Nickname
                INS_Row.Item("Payment") = INS_Payment.PaymentAmount
                INS_Row.Item("Interest") = INS_Payment.PeriodInterest
                INS_Row.Item("PaymentDate") = INS_Payment.PaymentDate
                INS_Row.Item("Balance") = INS_Payment.CurrentBalance
                INS_Table.Rows.Add(INS_Row)
            Next
        Next

        Return ContainerDataset
    End Function
    Public Function GetPayoffSummaryDataset(ByRef cards As List(Of CLS_CreditCardPayoff)) As DataSet
        ' Create a dataset to hold all the data to be displayed in the report
        Dim ContainerDataset As New DataSet
        Dim INS_Table As DataTable = ContainerDataset.Tables.Add("Payments")

        ' Add all the columns to the table
        With INS_Table.Columns
            .Add("Nickname")
            .Add("InterestRate", GetType(Single))
            .Add("MinimumPayment")
            .Add("Balance", GetType(Single))
            .Add("PayoffDate", GetType(Date))
            .Add("TotalInterest", GetType(Single))
        End With

        Dim INS_Creditcard As CLS_CreditCardPayoff
        Dim INS_Row As DataRow

        For Each INS_Creditcard In cards
            INS_Row = INS_Table.NewRow

            INS_Row.Item("Nickname") = INS_Creditcard.Nickname
            ' Rate is the fraction (0.18), not the percent shown in the grid.
            INS_Row.Item("InterestRate") = INS_Creditcard.Rate
            INS_Row.Item("MinimumPayment") = INS_Creditcard.Minimum
            INS_Row.Item("Balance") = INS_Creditcard.OriginalBalance
            INS_Row.Item("PayoffDate") = INS_Creditcard.PayoffDate
            INS_Row.Item("TotalInterest") = INS_Creditcard.TotalInterest
            INS_Table.Rows.Add(INS_Row)
        Next

        Return ContainerDataset
    End Function
    ''' <summary>
    ''' This is read once per calculation, so it reflects the grid after any removals.
    ''' </summary>
    Private Function GetMinimumTotal() As Double
        Dim row As DataGridViewRow
        Dim dblTotal As Double = 0

        For Each row In grdCreditCards.Rows
            dblTotal += row.Cells("MinimumPayment").Value
        Next

        Return dblTotal
    End Function
    ''' <summary>
    ''' Runs a month-by-month snowball over the cards in list order and fills each card's Payments,
    ''' totals and PayoffDate in place. Returns False only when the schedule reaches the year 9999,
    ''' after telling the user.
    ''' </summary>
    Public Function CalculatePayoffSchedule(ByVal ExtraAmount As Double, ByVal StartDate As Date, ByRef cards As List(Of CLS_CreditCardPayoff)) As Boolean
        'extract out the minimum payments total
        Dim dblMinimumTotal As Double = GetMinimumTotal()

        Do
            Dim blnAllPaidOff As Boolean = True
            'determine max payment possible this month - may change each time
            'a card is paid off leaving more money for the rest of the cards
            Dim dblMaxPayment As Double = ExtraAmount + dblMinimumTotal

            Dim INS_Creditcard As CLS_CreditCardPayoff
            For Each INS_Creditcard In cards
                ' Clearing these each month means a paid-off card has a CurrentPayment of 0, and
                ' the log below skips it.
                INS_Creditcard.CurrentInterest = 0
                INS_Creditcard.CurrentPayment = 0

                If Not INS_Creditcard.PaidOff Then
                    blnAllPaidOff = False

                    'add interest
                    INS_Creditcard.CurrentInterest = INS_Creditcard.Balance * (INS_Creditcard.Rate / 12)
                    INS_Creditcard.TotalInterest += INS_Creditcard.CurrentInterest
                    INS_Creditcard.Balance += INS_Creditcard.CurrentInterest

                    'Check to see if the minimum amount due is more than the balance.  
                    'If so, just pay the balance off
                    If INS_Creditcard.Minimum >= INS_Creditcard.Balance Then
                        INS_Creditcard.CurrentPayment = INS_Creditcard.Balance
                        dblMaxPayment -= INS_Creditcard.Balance
                        INS_Creditcard.Balance = 0
                        ' StartDate is the month cursor here, so this records the month of the
                        ' final payment.
                        INS_Creditcard.PayoffDate = StartDate
                        INS_Creditcard.PaidOff = True
                    Else
                        'Subtract the minimum due from the balance
                        'and subtract the minimum due from the max payment amount
                        INS_Creditcard.CurrentPayment = INS_Creditcard.Minimum
                        INS_Creditcard.Balance -= INS_Creditcard.Minimum
                        dblMaxPayment -= INS_Creditcard.Minimum
                    End If
                End If
            Next

            'EXIT IF ALL CARDS PAID OF ON ONLY MINIMUM DUES
            If blnAllPaidOff Then Exit Do

            'these cards have all been paid off, time to move on to the next level
            For Each INS_Creditcard In cards
                'Once all minimum payments are complete, add the remainder of the money to
                'the highest interest bill
                If Not INS_Creditcard.PaidOff Then
                    If dblMaxPayment > 0 Then
                        If dblMaxPayment > INS_Creditcard.Balance Then
                            'If remaining max payment is more than the
                            'balance, pay off the balance and add the difference
                            INS_Creditcard.CurrentPayment += INS_Creditcard.Balance
                            dblMaxPayment = dblMaxPayment - INS_Creditcard.Balance
                            INS_Creditcard.Balance = 0
                            INS_Creditcard.PaidOff = True
                            INS_Creditcard.PayoffDate = StartDate
                        Else
                            'If the maxpayment money is less than the remaining
                            'balance, pay off as much as possible and move
                            'down the list
                            INS_Creditcard.CurrentPayment += dblMaxPayment
                            INS_Creditcard.Balance -= dblMaxPayment
                            dblMaxPayment = 0
                            ' Once the pool runs out, the cards further down get only their
                            ' minimum this month.
                            Exit For
                        End If
                    End If
                End If
            Next

            'Log the current month's payments for each card
            Dim INS_Payment As CLS_CreditCardPayoff.CLS_Payment
            For Each INS_Creditcard In cards
                If INS_Creditcard.CurrentPayment > 0 Then
                    INS_Payment = New CLS_CreditCardPayoff.CLS_Payment
                    INS_Payment.PaymentAmount = INS_Creditcard.CurrentPayment
                    INS_Creditcard.TotalPayments += INS_Payment.PaymentAmount
                    INS_Payment.PeriodInterest = INS_Creditcard.CurrentInterest
                    INS_Payment.CurrentBalance = INS_Creditcard.Balance
                    INS_Payment.PaymentDate = StartDate
                    INS_Creditcard.Payments.Add(INS_Payment)
                End If
            Next
            ' DateTime cannot go past 9999-12-31, and AddMonths would throw there, so the loop
            ' stops anywhere in that year.
            If StartDate.Year = 9999 Then
                MsgBox("Your payoff extends beyond the year 9999.  Please change the monthly payment to a reasonable amount that can be paid within your lifetime.", MsgBoxStyle.OkOnly)
                Return False
            Else
                StartDate = StartDate.AddMonths(1)
            End If

        Loop

        Return True
    End Function
    Private Sub cmdMoveUp_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveUp.Click
        '-----------------------------------------------------------------------
        ' PURPOSE:
        '   Calls the grids function to move the current row up
        ' CALLED FROM:
        '   cmdMoveUp.Click
        ' CALLS:
        '   CTL_ReadOnlyGrid.MONMoveCurrentRowUp
        '-----------------------------------------------------------------------
        grdCreditCards.MONMoveCurrentRowUp()
    End Sub

    Private Sub cmdRemove_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        '-----------------------------------------------------------------------
        ' PURPOSE:
        '   Calls the grids function to remove the current row
        ' CALLED FROM:
        '   cmdRemove.Click
        ' CALLS:
        '   CTL_ReadOnlyGrid.MONDeleteCurrentRow
        '-----------------------------------------------------------------------
        grdCreditCards.MONDeleteCurrentRow()
    End Sub

    Private Sub cmdReset_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        ' This reloads every stored card in rate order, which discards any removals and
        ' reordering.
        Dim dtsData As DataSet = g.Data.GetData("SELECT Nickname, InterestRate, Balance, MinimumPayment FROM CreditCards ORDER BY InterestRate Desc")
        grdCreditCards.DataSource = dtsData.Tables(0)
        CalculateMinimumPaymentTotal()
    End Sub

    Private Sub cmdMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveDown.Click
        '-----------------------------------------------------------------------
        ' PURPOSE:
        '   Calls the grids function to move the current row down
        ' CALLED FROM:
        '   cmdMoveDown.Click
        ' CALLS:
        '   CTL_ReadOnlyGrid.MONMoveCurrentRowDown
        '-----------------------------------------------------------------------
        grdCreditCards.MONMoveCurrentRowDown()
    End Sub
End Class
