''' <summary>
''' Validates a credit card entry and then hands the save to MONSave, closing with OK only when that
''' save succeeds, while cancel closes with Cancel. Save checks run in a fixed order and stop at the
''' first failure after showing a message. The order is: required nickname, positive balance,
''' non-negative rate, a minimum payment between one month's interest and balance plus that
''' interest, then, outside edit mode, a unique nickname and the trial card limit.
''' </summary>
Public Class EDT_CreditCard
    Private Sub EDT_CreditCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlHeader.MONSetImage(My.Resources.Payment)

        txtNickname.Focus()
    End Sub

    Private Sub ctlFooter_MONCancel() Handles ctlFooter.MONCancel
        ' Setting DialogResult before closing lets the caller of ShowDialog tell a cancel from a
        ' save.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ctlFooter_MONSave() Handles ctlFooter.MONSave
        Dim nInterestOnly As Double
        Dim nFullPayoff As Double
        Dim nCount As Integer

        If txtNickname.Text.Trim.Length() = 0 Then
            MONShowValidationError("You must enter a nickname")
            Return
        End If

        If txtBalance.Text.Trim.Length = 0 Then
            MONShowValidationError("You must enter a positive balance")
            Return
        Else
            ' Blank text is rejected first, so CDbl is only reached with something to convert;
            ' zero and negative balances both fail here.
            If CDbl(txtBalance.Text) <= 0 Then
                MONShowValidationError("You must enter a positive balance")
                Return
            End If
        End If

        If txtInterestRate.Text.Trim.Length = 0 Then
            MONShowValidationError("You must enter a positive percentage rate")
            Return
        Else
            ' Only negatives fail here, so a zero rate passes this check.
            If CDbl(txtInterestRate.Text) < 0 Then
                MONShowValidationError("You must enter a positive percentage rate")
                Return
            End If
        End If

        If txtMinimumPayment.Text.Trim.Length = 0 Then
            MONShowValidationError("You must enter a minimum payment amount")
            Return
        End If

        ' Monthly interest from an annual percentage: a balance of 1000 at 18 gives 18/100*1000/12
        ' = 15, so any payment below 15 is rejected.
        nInterestOnly = ((CDbl(txtInterestRate.Text) / 100 * CDbl(txtBalance.Text)) / 12)
        If CDbl(txtMinimumPayment.Text) < nInterestOnly Then
            MONShowValidationError("You must enter a payment greater than the interest " & _
                                   " that will accumulate on the account.  In this case the minimum amount is $" & _
                                   Math.Round(nInterestOnly, 2))
            Return
        End If

        ' Balance plus one month of interest: 1000 at 18 gives 1000*0.015+1000 = 1015. The
        ' comparison uses the value rounded to cents, so a payment of exactly 1015.00 is accepted.
        nFullPayoff = ((CDbl(txtBalance.Text) * ((CDbl(txtInterestRate.Text) / 100) / 12)) + CDbl(txtBalance.Text))
        If CDbl(txtMinimumPayment.Text) > Math.Round(nFullPayoff, 2) Then
            MONShowValidationError("Your minimum payment exceeds your balance plus the monthly interest, which is not allowed.  Change your minimum payment to the exact balance plus the monthly interest if you plan on paying off the card on the first payment.  This amount is:  $" & _
                                   Math.Round(nFullPayoff, 2))
            Return
        End If

        'CHECK FOR THE TRIAL
        If Me.MONMode <> enuMode.MD_EDIT Then
            ' Single quotes are doubled so the nickname stays inside the SQL string literal. This
            ' check is skipped in edit mode, so an edited record can keep its own name.
            nCount = ZenteRex.g.Data.GetSingleValue("SELECT COUNT(*) FROM CreditCards WHERE Nickname = '" & txtNickname.Text.Trim.Replace("'", "''") & "'")
            If nCount > 0 Then
                MONShowValidationError("This nickname already exists, please choose a unique name")
                Return
            End If

            If ZenteRex.g.Security.GetTrialInfo.TrialVersion Then
                ' Counts every stored card, so once two exist a third new card is refused in the
                ' trial version.
                nCount = ZenteRex.g.Data.GetSingleValue("SELECT COUNT(*) FROM CreditCards")
                If nCount >= 2 Then
                    MONShowValidationError("The trial version only allows 2 credit cards to be entered.  Purchase the full product to enter an unlimited number of credit cards")
                    Return
                End If
            End If
        End If

        ' The dialog only closes with OK when MONSave returns True; otherwise it stays open with
        ' the entered values.
        If MONSave() = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
