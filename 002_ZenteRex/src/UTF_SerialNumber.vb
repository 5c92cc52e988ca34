''' <summary>
''' Collects a serial number and closes with OK only when it is valid. On OK, spaces are stripped
''' and the result is checked with g.Security.IsSerialValid. A valid serial is stored with today's
''' short date in the Application table, with single quotes doubled. An invalid one shows a message
''' and keeps the form open, and Cancel closes the form with Cancel.
''' </summary>
Public Class UTF_SerialNumber
    Private Sub UTF_SerialNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ctlHeader.MONSetImage(My.Resources.SerialNumber)

        txtSerial.Focus()

    End Sub

    Private Sub ctlFooter_MONCancel() Handles ctlFooter.MONCancel

        DialogResult = Windows.Forms.DialogResult.Cancel

        Close()

    End Sub

    Private Sub ctlFooter_MONOK() Handles ctlFooter.MONOK

        txtSerial.Text = txtSerial.Text.Replace(" ", "")

        If g.Security.IsSerialValid(txtSerial.Text) Then

            g.Data.DoCommand("UPDATE Application SET SerialNumber = '" & txtSerial.Text.Replace("'", "''") & _
                             "', SerialEnteredDate = '" & Now.ToShortDateString & "'")

            DialogResult = Windows.Forms.DialogResult.OK

            Close()

        Else

            MsgBox("Invalid Serial Number", MsgBoxStyle.OkOnly, "Invalid")

        End If

    End Sub

End Class
