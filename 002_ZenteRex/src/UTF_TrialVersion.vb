''' <summary>
''' Shows the trial status given to the constructor and turns the user's choice into a dialog result
''' for the caller. On load it sets the button images. For an expired trial it hides the
''' keep-testing button and asks the user to buy; otherwise it shows the days left. Exit returns
''' Cancel and keep testing returns OK. Entering a serial opens UTF_SerialNumber modally and closes
''' with Retry only when that dialog returns OK, so a cancelled entry leaves this form open. Buy Now
''' opens a purchase page in a non-modal browser form.
''' </summary>
Public Class UTF_TrialVersion

    Private m_stuTrialInfo As UTL_Security.stuTrialInfo

    Public Sub New(ByVal p_stuTrialInfo As UTL_Security.stuTrialInfo)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        m_stuTrialInfo = p_stuTrialInfo

    End Sub

    Private Sub UTF_TrialVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ctlHeader.MONSetImage(My.Resources.TrialVersion)

        cmdBuyNow.MonSetImage(My.Resources.BuyNow)
        cmdExit.MonSetImage(My.Resources.Logout)
        cmdKeepTesting.MonSetImage(My.Resources.OK)
        cmdSerial.MonSetImage(My.Resources.SerialNumber)

        If m_stuTrialInfo.TrialExpired Then
            cmdKeepTesting.Visible = False
            lblTrialInfo.Text = "Your trial has expired.  " & _
                                "Press the Buy Now button to purchase a valid serial number."
        Else
            lblTrialInfo.Text = "You have " & m_stuTrialInfo.DaysLeftInTrial & " days left in your trial."
        End If

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        DialogResult = Windows.Forms.DialogResult.Cancel

        Close()

    End Sub

    Private Sub cmdKeepTesting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKeepTesting.Click

        DialogResult = Windows.Forms.DialogResult.OK

        Close()

    End Sub

    Private Sub cmdSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSerial.Click

        Dim frmSerial As New UTF_SerialNumber

        If frmSerial.ShowDialog = Windows.Forms.DialogResult.OK Then

            DialogResult = Windows.Forms.DialogResult.Retry
            Close()

        End If

    End Sub

    Private Sub cmdBuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuyNow.Click

        Dim frmBrowser As New UTF_WebBrowser("http://www.shop.example/Purchase.aspx")

        frmBrowser.Show()

    End Sub

End Class
