Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class msgForm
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
        Me.Text2 = New System.Windows.Forms.Label
        Me.pbProg = New System.Windows.Forms.ProgressBar
        Me.txtProg = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Text2
        '
        Me.Text2.Location = New System.Drawing.Point(12, 12)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(320, 16)
        Me.Text2.TabIndex = 0
        '
        'pbProg
        '
        Me.pbProg.Location = New System.Drawing.Point(12, 34)
        Me.pbProg.Name = "pbProg"
        Me.pbProg.Size = New System.Drawing.Size(320, 20)
        Me.pbProg.TabIndex = 1
        '
        'txtProg
        '
        Me.txtProg.Location = New System.Drawing.Point(12, 62)
        Me.txtProg.Name = "txtProg"
        Me.txtProg.Size = New System.Drawing.Size(232, 16)
        Me.txtProg.TabIndex = 2
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(257, 58)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 24)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.Visible = False
        '
        'msgForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(344, 92)
        Me.ControlBox = False
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.pbProg)
        Me.Controls.Add(Me.txtProg)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "msgForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "eTools Update"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Text2 As System.Windows.Forms.Label
    Friend WithEvents pbProg As System.Windows.Forms.ProgressBar
    Friend WithEvents txtProg As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
