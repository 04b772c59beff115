Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdate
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
        Me.txtMessage = New System.Windows.Forms.RichTextBox
        Me.lblLink = New System.Windows.Forms.LinkLabel
        Me.cmdDownload = New System.Windows.Forms.Button
        Me.cmdLater = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtMessage
        '
        Me.txtMessage.BackColor = System.Drawing.Color.White
        Me.txtMessage.Location = New System.Drawing.Point(12, 12)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ReadOnly = True
        Me.txtMessage.Size = New System.Drawing.Size(440, 280)
        Me.txtMessage.TabIndex = 0
        Me.txtMessage.Text = ""
        '
        'lblLink
        '
        Me.lblLink.Location = New System.Drawing.Point(12, 302)
        Me.lblLink.Name = "lblLink"
        Me.lblLink.Size = New System.Drawing.Size(200, 16)
        Me.lblLink.TabIndex = 1
        Me.lblLink.TabStop = True
        Me.lblLink.Text = "View the log file of changes"
        '
        'cmdDownload
        '
        Me.cmdDownload.Location = New System.Drawing.Point(236, 298)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(104, 24)
        Me.cmdDownload.TabIndex = 2
        Me.cmdDownload.Text = "&Download Now"
        '
        'cmdLater
        '
        Me.cmdLater.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdLater.Location = New System.Drawing.Point(348, 298)
        Me.cmdLater.Name = "cmdLater"
        Me.cmdLater.Size = New System.Drawing.Size(104, 24)
        Me.cmdLater.TabIndex = 3
        Me.cmdLater.Text = "&Later"
        '
        'frmUpdate
        '
        Me.AcceptButton = Me.cmdDownload
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton = Me.cmdLater
        Me.ClientSize = New System.Drawing.Size(464, 334)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.lblLink)
        Me.Controls.Add(Me.cmdDownload)
        Me.Controls.Add(Me.cmdLater)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "eTools Update"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents lblLink As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdDownload As System.Windows.Forms.Button
    Friend WithEvents cmdLater As System.Windows.Forms.Button
End Class
