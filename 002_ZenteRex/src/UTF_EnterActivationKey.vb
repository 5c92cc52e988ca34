' Shows the serial number and hardware key passed in by the caller and asks the user for an
' activation key. OK checks all three through g.Security. If the key is valid, it stores the
' activation date and key in the Application table and closes with OK. Cancel closes with Cancel.
Option Explicit On
Option Strict On

Public Class UTF_EnterActivationKey
    Private m_strSerial As String
    Private m_strHardware As String

    Public Sub New(ByVal p_strSerial As String, ByVal p_strHardware As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_strSerial = p_strSerial
        m_strHardware = p_strHardware
    End Sub

    ''' <summary>
    ''' The values saved by the constructor are copied into the text boxes on Load, after the
    ''' designer controls exist.
    ''' </summary>
    Private Sub UTF_EnterActivationKey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtHardwareKey.Text = m_strHardware
        txtSerialNumber.Text = m_strSerial
    End Sub

    Private Sub ctlFooter_MONCancel() Handles ctlFooter.MONCancel
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ctlFooter_MONOK() Handles ctlFooter.MONOK
        'Verify the key is good
        If g.Security.IsActivationKeyValid(txtSerialNumber.Text, txtHardwareKey.Text, txtActivationKey.Text) Then
            ' With no WHERE clause, every row of Application is updated. Single quotes in the key
            ' are doubled so the key stays inside its SQL literal.
            g.Data.DoCommand("UPDATE Application SET ActivationDate = '" & Now.ToShortDateString & "', ActivationKey = '" & txtActivationKey.Text.Replace("'", "''") & "'")
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' The dialog stays open so the user can correct the key.
            MsgBox("Invalid Activation Key", MsgBoxStyle.OkOnly, "Invalid")
        End If
    End Sub
End Class
