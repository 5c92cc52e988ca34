''' <summary>
''' Presents the trial activation state handed in by the caller and reports through DialogResult
''' whether the caller may continue. OK comes from a successful activation via the shared security
''' object, from a key accepted in a child dialog, or from keep-using while time remains; Exit gives
''' Cancel.
''' </summary>
Public Class UTF_Activate

    Private m_stuTrialInfo As UTL_Security.stuTrialInfo

    Public Sub New(ByVal p_stuTrialInfo As UTL_Security.stuTrialInfo)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_stuTrialInfo = p_stuTrialInfo

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub UTF_Activate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlHeader.MONSetImage(My.Resources.Activate)
        cmdActivate.MonSetImage(My.Resources.BuyNow)
        cmdExit.MonSetImage(My.Resources.Logout)
        cmdEnterKey.MonSetImage(My.Resources.SerialNumber)
        cmdKeepUsing.MonSetImage(My.Resources.OK)

        ' After expiry the keep-using button is hidden, leaving activation or a key as the only
        ' ways to return OK.
        If m_stuTrialInfo.ActivationExpired Then
            cmdKeepUsing.Visible = False
            lblTrialInfo.Text = "Your activation period has expired."
        Else
            lblTrialInfo.Text = "You have " & m_stuTrialInfo.DaysLeftInActivation & " days left to activate your product."
        End If


    End Sub

    Private Sub cmdActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActivate.Click
        ' Disabling the form during the activation call blocks repeated clicks; on failure the
        ' form is re-enabled and stays open.
        Me.Enabled = False
        If g.Security.ActivateProduct Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        Me.Enabled = True
    End Sub

    Private Sub cmdKeepUsing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKeepUsing.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdEnterKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnterKey.Click
        Dim frm As UTF_EnterActivationKey

        ' The child dialog receives the stored serial number and hardware key; any result but OK
        ' leaves this form open.
        frm = New UTF_EnterActivationKey(m_stuTrialInfo.SerialNumber, m_stuTrialInfo.HardwareKey)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
