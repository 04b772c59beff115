Option Strict Off
Option Explicit On

''' <summary>
''' Email Settings and Options: the outgoing (SMTP) and incoming (POP3) mail settings, kept in the
''' registry section frmEmailSettings under the names the send code (gp_CreateTE, gp_CreateExp,
''' gp_CreateOther) and the download code (gp_DownLoadMail) read. Passwords are stored through
''' DoEncrypt, as those readers DoDecrypt them; check boxes as "True" or "False", as they CBool them.
''' </summary>
Partial Public Class frmEmailSettings
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each read passes its fallback as the last argument, for example "25" for SMTPPort and "110"
    ''' for POPPort. All reads share one Try, so if one read throws, every field after it keeps its
    ''' designer value and fp_EnablePickupDir is not run.
    ''' </summary>
    Private Sub frmEmailSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ls_Value As String

        Try
            '### Outgoing mail (SMTP) ###
            txtSMTPServer.Text = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
            txtSMTPPort.Text = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPPort", "25")
            ' A check box is changed only when a stored value exists. CBool then turns "True" or
            ' "False" into the box state. A value CBool cannot convert throws, which ends the load
            ' at that point.
            ls_Value = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UseSSL", "")
            If ls_Value <> "" Then chkUseSSL.Checked = CBool(ls_Value)
            ls_Value = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", "")
            If ls_Value <> "" Then chkUseSMTPAuth.Checked = CBool(ls_Value)
            cmbAuthenticate.Text = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authentication", "Basic")
            txtSMTPUserName.Text = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
            ' Only a non-empty stored password is passed to DoDecrypt. When nothing is stored, the
            ' password box stays blank.
            ls_Value = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", "")
            If ls_Value <> "" Then txtSMTPPassword.Text = DoDecrypt(ls_Value)
            cmbDelivery.Text = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "DeliveryMethod", "Network")
            txtDirName.Text = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "PickupDirectory", "")

            '### Incoming mail (POP3) ###
            txtPOPServer.Text = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPServer", "")
            txtPopPort.Text = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPPort", "110")
            txtUserName.Text = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPUserName", "")
            ls_Value = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPUserPassword", "")
            If ls_Value <> "" Then txtUserPassword.Text = DoDecrypt(ls_Value)
            ls_Value = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UsePOPSSL", "")
            If ls_Value <> "" Then chkUseSSLPOP.Checked = CBool(ls_Value)
            TxtEmailFrom.Text = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "EmailFrom", "")

            ' This runs after DeliveryMethod has been loaded, so the pickup controls match the
            ' saved method when the form opens.
            fp_EnablePickupDir()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' The pickup folder is used only by the "Specified Pickup Directory" delivery method.
    ''' </summary>
    Private Sub fp_EnablePickupDir()
        ' Any other text disables both controls, including an empty box or a typed value that is
        ' not in the list.
        If cmbDelivery.Text = "Specified Pickup Directory" Then
            txtDirName.Enabled = True
            cmdPickDir.Enabled = True
        Else
            txtDirName.Enabled = False
            cmdPickDir.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This keeps the pickup controls in step each time the user picks a delivery method from the
    ''' list.
    ''' </summary>
    Private Sub cmbDelivery_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDelivery.SelectedIndexChanged
        fp_EnablePickupDir()
    End Sub

    Private Sub cmdPickDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPickDir.Click
        ' The current folder text seeds the dialog. If the user cancels, the text box is left
        ' unchanged.
        Dim o_FolderBrowser As New FolderBrowserDialog
        o_FolderBrowser.SelectedPath = txtDirName.Text
        If o_FolderBrowser.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtDirName.Text = o_FolderBrowser.SelectedPath
        End If
        o_FolderBrowser.Dispose()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' The address is checked only when it is non-blank, so an empty From address is
            ' accepted and saved. An invalid address returns before anything is written, so the
            ' registry keeps all of its earlier values.
            If TxtEmailFrom.Text.Trim <> "" Then
                If Not gf_ValidateEmailAddress(TxtEmailFrom.Text.Trim) Then
                    MessageBox.Show("E-mail address must be in valid e-mail address format." & vbCrLf & "For example 'someone@example.com'", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    TxtEmailFrom.Focus()
                    Exit Sub
                End If
            End If

            '### Outgoing mail (SMTP) ###
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", txtSMTPServer.Text)
            ' Ports are saved exactly as typed. No numeric check is made here.
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "SMTPPort", txtSMTPPort.Text)
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "UseSSL", chkUseSSL.Checked.ToString())
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", chkUseSMTPAuth.Checked.ToString())
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "Authentication", cmbAuthenticate.Text)
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "UserName", txtSMTPUserName.Text)
            ' The password is encrypted even when the box is empty, so clearing the box replaces
            ' the stored password.
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", DoEncrypt(txtSMTPPassword.Text))
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "DeliveryMethod", cmbDelivery.Text)
            ' The folder is saved even while its controls are disabled, so a previously chosen
            ' folder survives a switch to another delivery method.
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "PickupDirectory", txtDirName.Text)

            '### Incoming mail (POP3) ###
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "POPServer", txtPOPServer.Text)
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "POPPort", txtPopPort.Text)
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "POPUserName", txtUserName.Text)
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "POPUserPassword", DoEncrypt(txtUserPassword.Text))
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "UsePOPSSL", chkUseSSLPOP.Checked.ToString())
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "EmailFrom", TxtEmailFrom.Text)

            ' Setting OK lets a caller that opened the form with ShowDialog tell that a save
            ' happened.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' If a write fails partway through, the settings written before it stay saved. The
            ' form stays open, and DialogResult is not set to OK.
            gp_ExceptionHandler(ex, False, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Closing without saving leaves every registry value as it was before the form opened.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
