Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpSMTP = New System.Windows.Forms.GroupBox
        Me.grpPOP = New System.Windows.Forms.GroupBox
        Me.lblSMTPServer = New System.Windows.Forms.Label
        Me.txtSMTPServer = New System.Windows.Forms.TextBox
        Me.lblSMTPPort = New System.Windows.Forms.Label
        Me.txtSMTPPort = New System.Windows.Forms.TextBox
        Me.chkUseSSL = New System.Windows.Forms.CheckBox
        Me.chkUseSMTPAuth = New System.Windows.Forms.CheckBox
        Me.lblAuthenticate = New System.Windows.Forms.Label
        Me.cmbAuthenticate = New System.Windows.Forms.ComboBox
        Me.lblSMTPUserName = New System.Windows.Forms.Label
        Me.txtSMTPUserName = New System.Windows.Forms.TextBox
        Me.lblSMTPPassword = New System.Windows.Forms.Label
        Me.txtSMTPPassword = New System.Windows.Forms.TextBox
        Me.lblDelivery = New System.Windows.Forms.Label
        Me.cmbDelivery = New System.Windows.Forms.ComboBox
        Me.lblDirName = New System.Windows.Forms.Label
        Me.txtDirName = New System.Windows.Forms.TextBox
        Me.cmdPickDir = New System.Windows.Forms.Button
        Me.lblPOPServer = New System.Windows.Forms.Label
        Me.txtPOPServer = New System.Windows.Forms.TextBox
        Me.lblPopPort = New System.Windows.Forms.Label
        Me.txtPopPort = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.lblUserPassword = New System.Windows.Forms.Label
        Me.txtUserPassword = New System.Windows.Forms.TextBox
        Me.chkUseSSLPOP = New System.Windows.Forms.CheckBox
        Me.lblEmailFrom = New System.Windows.Forms.Label
        Me.TxtEmailFrom = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.grpSMTP.SuspendLayout()
        Me.grpPOP.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSMTP
        '
        Me.grpSMTP.Controls.Add(Me.lblSMTPServer)
        Me.grpSMTP.Controls.Add(Me.txtSMTPServer)
        Me.grpSMTP.Controls.Add(Me.lblSMTPPort)
        Me.grpSMTP.Controls.Add(Me.txtSMTPPort)
        Me.grpSMTP.Controls.Add(Me.chkUseSSL)
        Me.grpSMTP.Controls.Add(Me.chkUseSMTPAuth)
        Me.grpSMTP.Controls.Add(Me.lblAuthenticate)
        Me.grpSMTP.Controls.Add(Me.cmbAuthenticate)
        Me.grpSMTP.Controls.Add(Me.lblSMTPUserName)
        Me.grpSMTP.Controls.Add(Me.txtSMTPUserName)
        Me.grpSMTP.Controls.Add(Me.lblSMTPPassword)
        Me.grpSMTP.Controls.Add(Me.txtSMTPPassword)
        Me.grpSMTP.Controls.Add(Me.lblDelivery)
        Me.grpSMTP.Controls.Add(Me.cmbDelivery)
        Me.grpSMTP.Controls.Add(Me.lblDirName)
        Me.grpSMTP.Controls.Add(Me.txtDirName)
        Me.grpSMTP.Controls.Add(Me.cmdPickDir)
        Me.grpSMTP.Location = New System.Drawing.Point(8, 8)
        Me.grpSMTP.Name = "grpSMTP"
        Me.grpSMTP.Size = New System.Drawing.Size(400, 264)
        Me.grpSMTP.TabIndex = 0
        Me.grpSMTP.TabStop = False
        Me.grpSMTP.Text = "Outgoing Mail (SMTP)"
        '
        'grpPOP
        '
        Me.grpPOP.Controls.Add(Me.lblPOPServer)
        Me.grpPOP.Controls.Add(Me.txtPOPServer)
        Me.grpPOP.Controls.Add(Me.lblPopPort)
        Me.grpPOP.Controls.Add(Me.txtPopPort)
        Me.grpPOP.Controls.Add(Me.lblUserName)
        Me.grpPOP.Controls.Add(Me.txtUserName)
        Me.grpPOP.Controls.Add(Me.lblUserPassword)
        Me.grpPOP.Controls.Add(Me.txtUserPassword)
        Me.grpPOP.Controls.Add(Me.chkUseSSLPOP)
        Me.grpPOP.Controls.Add(Me.lblEmailFrom)
        Me.grpPOP.Controls.Add(Me.TxtEmailFrom)
        Me.grpPOP.Location = New System.Drawing.Point(8, 280)
        Me.grpPOP.Name = "grpPOP"
        Me.grpPOP.Size = New System.Drawing.Size(400, 176)
        Me.grpPOP.TabIndex = 1
        Me.grpPOP.TabStop = False
        Me.grpPOP.Text = "Incoming Mail (POP3)"
        '
        'lblSMTPServer
        '
        Me.lblSMTPServer.Location = New System.Drawing.Point(12, 23)
        Me.lblSMTPServer.Name = "lblSMTPServer"
        Me.lblSMTPServer.Size = New System.Drawing.Size(128, 16)
        Me.lblSMTPServer.TabIndex = 0
        Me.lblSMTPServer.Text = "Outgoing Mail Server :"
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.Location = New System.Drawing.Point(144, 20)
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(240, 20)
        Me.txtSMTPServer.TabIndex = 1
        '
        'lblSMTPPort
        '
        Me.lblSMTPPort.Location = New System.Drawing.Point(12, 49)
        Me.lblSMTPPort.Name = "lblSMTPPort"
        Me.lblSMTPPort.Size = New System.Drawing.Size(128, 16)
        Me.lblSMTPPort.TabIndex = 2
        Me.lblSMTPPort.Text = "SMTP Server Port :"
        '
        'txtSMTPPort
        '
        Me.txtSMTPPort.Location = New System.Drawing.Point(144, 46)
        Me.txtSMTPPort.Name = "txtSMTPPort"
        Me.txtSMTPPort.Size = New System.Drawing.Size(56, 20)
        Me.txtSMTPPort.TabIndex = 3
        '
        'chkUseSSL
        '
        Me.chkUseSSL.Location = New System.Drawing.Point(144, 72)
        Me.chkUseSSL.Name = "chkUseSSL"
        Me.chkUseSSL.Size = New System.Drawing.Size(240, 18)
        Me.chkUseSSL.TabIndex = 4
        Me.chkUseSSL.Text = "Use SSL"
        '
        'chkUseSMTPAuth
        '
        Me.chkUseSMTPAuth.Location = New System.Drawing.Point(144, 94)
        Me.chkUseSMTPAuth.Name = "chkUseSMTPAuth"
        Me.chkUseSMTPAuth.Size = New System.Drawing.Size(240, 18)
        Me.chkUseSMTPAuth.TabIndex = 5
        Me.chkUseSMTPAuth.Text = "Use SMTP Server Authentication"
        '
        'lblAuthenticate
        '
        Me.lblAuthenticate.Location = New System.Drawing.Point(12, 119)
        Me.lblAuthenticate.Name = "lblAuthenticate"
        Me.lblAuthenticate.Size = New System.Drawing.Size(128, 16)
        Me.lblAuthenticate.TabIndex = 6
        Me.lblAuthenticate.Text = "Authenticate :"
        '
        'cmbAuthenticate
        '
        Me.cmbAuthenticate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuthenticate.Items.AddRange(New Object() {"Anonymous", "Basic", "NTLM"})
        Me.cmbAuthenticate.Location = New System.Drawing.Point(144, 116)
        Me.cmbAuthenticate.Name = "cmbAuthenticate"
        Me.cmbAuthenticate.Size = New System.Drawing.Size(240, 20)
        Me.cmbAuthenticate.TabIndex = 7
        '
        'lblSMTPUserName
        '
        Me.lblSMTPUserName.Location = New System.Drawing.Point(12, 145)
        Me.lblSMTPUserName.Name = "lblSMTPUserName"
        Me.lblSMTPUserName.Size = New System.Drawing.Size(128, 16)
        Me.lblSMTPUserName.TabIndex = 8
        Me.lblSMTPUserName.Text = "User Name :"
        '
        'txtSMTPUserName
        '
        Me.txtSMTPUserName.Location = New System.Drawing.Point(144, 142)
        Me.txtSMTPUserName.Name = "txtSMTPUserName"
        Me.txtSMTPUserName.Size = New System.Drawing.Size(240, 20)
        Me.txtSMTPUserName.TabIndex = 9
        '
        'lblSMTPPassword
        '
        Me.lblSMTPPassword.Location = New System.Drawing.Point(12, 171)
        Me.lblSMTPPassword.Name = "lblSMTPPassword"
        Me.lblSMTPPassword.Size = New System.Drawing.Size(128, 16)
        Me.lblSMTPPassword.TabIndex = 10
        Me.lblSMTPPassword.Text = "Password :"
        '
        'txtSMTPPassword
        '
        Me.txtSMTPPassword.Location = New System.Drawing.Point(144, 168)
        Me.txtSMTPPassword.Name = "txtSMTPPassword"
        Me.txtSMTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSMTPPassword.Size = New System.Drawing.Size(240, 20)
        Me.txtSMTPPassword.TabIndex = 11
        '
        'lblDelivery
        '
        Me.lblDelivery.Location = New System.Drawing.Point(12, 197)
        Me.lblDelivery.Name = "lblDelivery"
        Me.lblDelivery.Size = New System.Drawing.Size(128, 16)
        Me.lblDelivery.TabIndex = 12
        Me.lblDelivery.Text = "Delivery Method :"
        '
        'cmbDelivery
        '
        Me.cmbDelivery.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDelivery.Items.AddRange(New Object() {"Network", "Specified Pickup Directory", "Pickup from IIS"})
        Me.cmbDelivery.Location = New System.Drawing.Point(144, 194)
        Me.cmbDelivery.Name = "cmbDelivery"
        Me.cmbDelivery.Size = New System.Drawing.Size(240, 20)
        Me.cmbDelivery.TabIndex = 13
        '
        'lblDirName
        '
        Me.lblDirName.Location = New System.Drawing.Point(12, 223)
        Me.lblDirName.Name = "lblDirName"
        Me.lblDirName.Size = New System.Drawing.Size(128, 16)
        Me.lblDirName.TabIndex = 14
        Me.lblDirName.Text = "Pickup Directory :"
        '
        'txtDirName
        '
        Me.txtDirName.Location = New System.Drawing.Point(144, 220)
        Me.txtDirName.Name = "txtDirName"
        Me.txtDirName.Size = New System.Drawing.Size(200, 20)
        Me.txtDirName.TabIndex = 15
        '
        'cmdPickDir
        '
        Me.cmdPickDir.Location = New System.Drawing.Point(348, 219)
        Me.cmdPickDir.Name = "cmdPickDir"
        Me.cmdPickDir.Size = New System.Drawing.Size(36, 22)
        Me.cmdPickDir.TabIndex = 16
        Me.cmdPickDir.Text = "..."
        '
        'lblPOPServer
        '
        Me.lblPOPServer.Location = New System.Drawing.Point(12, 23)
        Me.lblPOPServer.Name = "lblPOPServer"
        Me.lblPOPServer.Size = New System.Drawing.Size(128, 16)
        Me.lblPOPServer.TabIndex = 0
        Me.lblPOPServer.Text = "POP3 Server Name :"
        '
        'txtPOPServer
        '
        Me.txtPOPServer.Location = New System.Drawing.Point(144, 20)
        Me.txtPOPServer.Name = "txtPOPServer"
        Me.txtPOPServer.Size = New System.Drawing.Size(240, 20)
        Me.txtPOPServer.TabIndex = 1
        '
        'lblPopPort
        '
        Me.lblPopPort.Location = New System.Drawing.Point(12, 49)
        Me.lblPopPort.Name = "lblPopPort"
        Me.lblPopPort.Size = New System.Drawing.Size(128, 16)
        Me.lblPopPort.TabIndex = 2
        Me.lblPopPort.Text = "POP3 Server Port :"
        '
        'txtPopPort
        '
        Me.txtPopPort.Location = New System.Drawing.Point(144, 46)
        Me.txtPopPort.Name = "txtPopPort"
        Me.txtPopPort.Size = New System.Drawing.Size(56, 20)
        Me.txtPopPort.TabIndex = 3
        '
        'lblUserName
        '
        Me.lblUserName.Location = New System.Drawing.Point(12, 75)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(128, 16)
        Me.lblUserName.TabIndex = 4
        Me.lblUserName.Text = "User Account :"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(144, 72)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(240, 20)
        Me.txtUserName.TabIndex = 5
        '
        'lblUserPassword
        '
        Me.lblUserPassword.Location = New System.Drawing.Point(12, 101)
        Me.lblUserPassword.Name = "lblUserPassword"
        Me.lblUserPassword.Size = New System.Drawing.Size(128, 16)
        Me.lblUserPassword.TabIndex = 6
        Me.lblUserPassword.Text = "Password :"
        '
        'txtUserPassword
        '
        Me.txtUserPassword.Location = New System.Drawing.Point(144, 98)
        Me.txtUserPassword.Name = "txtUserPassword"
        Me.txtUserPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUserPassword.Size = New System.Drawing.Size(240, 20)
        Me.txtUserPassword.TabIndex = 7
        '
        'chkUseSSLPOP
        '
        Me.chkUseSSLPOP.Location = New System.Drawing.Point(144, 124)
        Me.chkUseSSLPOP.Name = "chkUseSSLPOP"
        Me.chkUseSSLPOP.Size = New System.Drawing.Size(240, 18)
        Me.chkUseSSLPOP.TabIndex = 8
        Me.chkUseSSLPOP.Text = "Use SSL for POP"
        '
        'lblEmailFrom
        '
        Me.lblEmailFrom.Location = New System.Drawing.Point(12, 149)
        Me.lblEmailFrom.Name = "lblEmailFrom"
        Me.lblEmailFrom.Size = New System.Drawing.Size(128, 16)
        Me.lblEmailFrom.TabIndex = 9
        Me.lblEmailFrom.Text = "Email Address :"
        '
        'TxtEmailFrom
        '
        Me.TxtEmailFrom.Location = New System.Drawing.Point(144, 146)
        Me.TxtEmailFrom.Name = "TxtEmailFrom"
        Me.TxtEmailFrom.Size = New System.Drawing.Size(240, 20)
        Me.TxtEmailFrom.TabIndex = 10
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(252, 468)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 24)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "&Save"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(333, 468)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 24)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        '
        'frmEmailSettings
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(416, 504)
        Me.Controls.Add(Me.grpSMTP)
        Me.Controls.Add(Me.grpPOP)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmailSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Email Settings and Options"
        Me.grpSMTP.ResumeLayout(False)
        Me.grpSMTP.PerformLayout()
        Me.grpPOP.ResumeLayout(False)
        Me.grpPOP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpSMTP As System.Windows.Forms.GroupBox
    Friend WithEvents grpPOP As System.Windows.Forms.GroupBox
    Friend WithEvents lblSMTPServer As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents lblSMTPPort As System.Windows.Forms.Label
    Friend WithEvents txtSMTPPort As System.Windows.Forms.TextBox
    Friend WithEvents chkUseSSL As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseSMTPAuth As System.Windows.Forms.CheckBox
    Friend WithEvents lblAuthenticate As System.Windows.Forms.Label
    Friend WithEvents cmbAuthenticate As System.Windows.Forms.ComboBox
    Friend WithEvents lblSMTPUserName As System.Windows.Forms.Label
    Friend WithEvents txtSMTPUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblSMTPPassword As System.Windows.Forms.Label
    Friend WithEvents txtSMTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblDelivery As System.Windows.Forms.Label
    Friend WithEvents cmbDelivery As System.Windows.Forms.ComboBox
    Friend WithEvents lblDirName As System.Windows.Forms.Label
    Friend WithEvents txtDirName As System.Windows.Forms.TextBox
    Friend WithEvents cmdPickDir As System.Windows.Forms.Button
    Friend WithEvents lblPOPServer As System.Windows.Forms.Label
    Friend WithEvents txtPOPServer As System.Windows.Forms.TextBox
    Friend WithEvents lblPopPort As System.Windows.Forms.Label
    Friend WithEvents txtPopPort As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserPassword As System.Windows.Forms.Label
    Friend WithEvents txtUserPassword As System.Windows.Forms.TextBox
    Friend WithEvents chkUseSSLPOP As System.Windows.Forms.CheckBox
    Friend WithEvents lblEmailFrom As System.Windows.Forms.Label
    Friend WithEvents TxtEmailFrom As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
