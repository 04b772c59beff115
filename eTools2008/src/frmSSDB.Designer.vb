Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSSDB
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
        Me.lblServerName = New System.Windows.Forms.Label
        Me.cmbServerName = New System.Windows.Forms.ComboBox
        Me.chkUseWinAuth = New System.Windows.Forms.CheckBox
        Me.lblUserID = New System.Windows.Forms.Label
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtpassword = New System.Windows.Forms.TextBox
        Me.lblDatabaseName = New System.Windows.Forms.Label
        Me.cmbDatabaseName = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblServerName
        '
        Me.lblServerName.Location = New System.Drawing.Point(12, 16)
        Me.lblServerName.Name = "lblServerName"
        Me.lblServerName.Size = New System.Drawing.Size(96, 16)
        Me.lblServerName.TabIndex = 0
        Me.lblServerName.Text = "Server Name :"
        '
        'cmbServerName
        '
        Me.cmbServerName.Location = New System.Drawing.Point(112, 13)
        Me.cmbServerName.Name = "cmbServerName"
        Me.cmbServerName.Size = New System.Drawing.Size(224, 21)
        Me.cmbServerName.TabIndex = 1
        '
        'chkUseWinAuth
        '
        Me.chkUseWinAuth.Location = New System.Drawing.Point(112, 42)
        Me.chkUseWinAuth.Name = "chkUseWinAuth"
        Me.chkUseWinAuth.Size = New System.Drawing.Size(224, 18)
        Me.chkUseWinAuth.TabIndex = 2
        Me.chkUseWinAuth.Text = "Use Windows Authentication"
        '
        'lblUserID
        '
        Me.lblUserID.Location = New System.Drawing.Point(12, 71)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(96, 16)
        Me.lblUserID.TabIndex = 3
        Me.lblUserID.Text = "User ID :"
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(112, 68)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(224, 20)
        Me.txtUserID.TabIndex = 4
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(12, 99)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(96, 16)
        Me.lblPassword.TabIndex = 5
        Me.lblPassword.Text = "Password :"
        '
        'txtpassword
        '
        Me.txtpassword.Location = New System.Drawing.Point(112, 96)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassword.Size = New System.Drawing.Size(224, 20)
        Me.txtpassword.TabIndex = 6
        '
        'lblDatabaseName
        '
        Me.lblDatabaseName.Location = New System.Drawing.Point(12, 127)
        Me.lblDatabaseName.Name = "lblDatabaseName"
        Me.lblDatabaseName.Size = New System.Drawing.Size(96, 16)
        Me.lblDatabaseName.TabIndex = 7
        Me.lblDatabaseName.Text = "Database Name :"
        '
        'cmbDatabaseName
        '
        Me.cmbDatabaseName.Location = New System.Drawing.Point(112, 124)
        Me.cmbDatabaseName.Name = "cmbDatabaseName"
        Me.cmbDatabaseName.Size = New System.Drawing.Size(224, 21)
        Me.cmbDatabaseName.TabIndex = 8
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(180, 160)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 24)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(261, 160)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 24)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "&Cancel"
        '
        'frmSSDB
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(352, 196)
        Me.Controls.Add(Me.lblServerName)
        Me.Controls.Add(Me.cmbServerName)
        Me.Controls.Add(Me.chkUseWinAuth)
        Me.Controls.Add(Me.lblUserID)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtpassword)
        Me.Controls.Add(Me.lblDatabaseName)
        Me.Controls.Add(Me.cmbDatabaseName)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSSDB"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Open SQL Server Database"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblServerName As System.Windows.Forms.Label
    Friend WithEvents cmbServerName As System.Windows.Forms.ComboBox
    Friend WithEvents chkUseWinAuth As System.Windows.Forms.CheckBox
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents lblDatabaseName As System.Windows.Forms.Label
    Friend WithEvents cmbDatabaseName As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
