Option Strict Off
Option Explicit On
' Stand-in for BQUserManagment90.frmUserManagment: its controls (see frmUserManagment.vb).

Namespace Global.BQUserManagment90

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmUserManagment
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
            Me.lblUsers = New System.Windows.Forms.Label
            Me.lstUsers = New System.Windows.Forms.CheckedListBox
            Me.cmdSave = New System.Windows.Forms.Button
            Me.cmdCancel = New System.Windows.Forms.Button
            Me.SuspendLayout()
            '
            'lblUsers
            '
            Me.lblUsers.Location = New System.Drawing.Point(12, 12)
            Me.lblUsers.Name = "lblUsers"
            Me.lblUsers.Size = New System.Drawing.Size(320, 16)
            Me.lblUsers.TabIndex = 0
            Me.lblUsers.Text = "Check the employees who use this product:"
            '
            'lstUsers
            '
            Me.lstUsers.CheckOnClick = True
            Me.lstUsers.IntegralHeight = False
            Me.lstUsers.Location = New System.Drawing.Point(12, 32)
            Me.lstUsers.Name = "lstUsers"
            Me.lstUsers.Size = New System.Drawing.Size(320, 240)
            Me.lstUsers.TabIndex = 1
            '
            'cmdSave
            '
            Me.cmdSave.Location = New System.Drawing.Point(176, 278)
            Me.cmdSave.Name = "cmdSave"
            Me.cmdSave.Size = New System.Drawing.Size(75, 24)
            Me.cmdSave.TabIndex = 2
            Me.cmdSave.Text = "&Save"
            '
            'cmdCancel
            '
            Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.cmdCancel.Location = New System.Drawing.Point(257, 278)
            Me.cmdCancel.Name = "cmdCancel"
            Me.cmdCancel.Size = New System.Drawing.Size(75, 24)
            Me.cmdCancel.TabIndex = 3
            Me.cmdCancel.Text = "&Cancel"
            '
            'frmUserManagment
            '
            Me.AcceptButton = Me.cmdSave
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.CancelButton = Me.cmdCancel
            Me.ClientSize = New System.Drawing.Size(344, 314)
            Me.Controls.Add(Me.lblUsers)
            Me.Controls.Add(Me.lstUsers)
            Me.Controls.Add(Me.cmdSave)
            Me.Controls.Add(Me.cmdCancel)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmUserManagment"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "Licensing & User Management"
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents lblUsers As System.Windows.Forms.Label
        Friend WithEvents lstUsers As System.Windows.Forms.CheckedListBox
        Friend WithEvents cmdSave As System.Windows.Forms.Button
        Friend WithEvents cmdCancel As System.Windows.Forms.Button
    End Class

End Namespace
