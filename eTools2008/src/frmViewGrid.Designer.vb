<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewGrid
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
        Me.Grid_data = New System.Windows.Forms.DataGridView
        CType(Me.Grid_data, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Grid_data
        '
        Me.Grid_data.AllowUserToAddRows = False
        Me.Grid_data.AllowUserToDeleteRows = False
        Me.Grid_data.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_data.Location = New System.Drawing.Point(0, 0)
        Me.Grid_data.Name = "Grid_data"
        Me.Grid_data.ReadOnly = True
        Me.Grid_data.Size = New System.Drawing.Size(600, 400)
        Me.Grid_data.TabIndex = 0
        '
        'frmViewGrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.Grid_data)
        Me.Name = "frmViewGrid"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selected Entries .."
        CType(Me.Grid_data, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grid_data As System.Windows.Forms.DataGridView
End Class
