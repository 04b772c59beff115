<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintime
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents chkMemo As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Name")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnuTime")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaintime))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MnuTime")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnuTime")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Name")
        Me.cmbEmp1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbEmp2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbProj2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbProj1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbActivity2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbActivity1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbDate2 = New System.Windows.Forms.DateTimePicker
        Me.cmbDate1 = New System.Windows.Forms.DateTimePicker
        Me.optFromDate = New System.Windows.Forms.RadioButton
        Me.optAllDate = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.optFromEmp = New System.Windows.Forms.RadioButton
        Me.optAllEmp = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.optFromProj = New System.Windows.Forms.RadioButton
        Me.optAllProj = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.optFromActivity = New System.Windows.Forms.RadioButton
        Me.optAllActivity = New System.Windows.Forms.RadioButton
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.cmdclose = New System.Windows.Forms.Button
        Me.cmdView = New System.Windows.Forms.Button
        Me.cmdSend = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.chkMemo = New System.Windows.Forms.CheckBox
        Me.lblCurMul = New System.Windows.Forms.Label
        Me.txtCurMul = New System.Windows.Forms.TextBox
        Me.chkFlag1 = New System.Windows.Forms.CheckBox
        Me.chkFlag2 = New System.Windows.Forms.CheckBox
        Me.chkFlag3 = New System.Windows.Forms.CheckBox
        Me.chkBillable = New System.Windows.Forms.CheckBox
        Me.chkOT = New System.Windows.Forms.CheckBox
        Me.chkXT = New System.Windows.Forms.CheckBox
        Me.Txt_Subj = New System.Windows.Forms.TextBox
        Me.chkSkipEmail = New System.Windows.Forms.CheckBox
        Me.chkSaveEmailAddress = New System.Windows.Forms.CheckBox
        Me.Txt_From = New System.Windows.Forms.TextBox
        Me.txt_To = New System.Windows.Forms.TextBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me._frmMaintime_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.MnuTime = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMaintime_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMaintime_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.Label10 = New System.Windows.Forms.Label
        Me._frmMaintime_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.grpMailSettings = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.cmbEmp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEmp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProj2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProj1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbActivity2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbActivity1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.MnuTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMailSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbEmp1
        '
        Me.cmbEmp1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuTime.SetContextMenuUltra(Me.cmbEmp1, "MnuTime")
        Me.cmbEmp1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cmbEmp1.Location = New System.Drawing.Point(168, 13)
        Me.cmbEmp1.Name = "cmbEmp1"
        Me.cmbEmp1.Size = New System.Drawing.Size(112, 20)
        Me.cmbEmp1.TabIndex = 5
        Me.cmbEmp1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbEmp2
        '
        Me.cmbEmp2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuTime.SetContextMenuUltra(Me.cmbEmp2, "MnuTime")
        Me.cmbEmp2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cmbEmp2.Location = New System.Drawing.Point(304, 13)
        Me.cmbEmp2.Name = "cmbEmp2"
        Me.cmbEmp2.Size = New System.Drawing.Size(112, 20)
        Me.cmbEmp2.TabIndex = 6
        Me.cmbEmp2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbProj2
        '
        Me.cmbProj2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuTime.SetContextMenuUltra(Me.cmbProj2, "MnuTime")
        Me.cmbProj2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cmbProj2.Location = New System.Drawing.Point(304, 13)
        Me.cmbProj2.Name = "cmbProj2"
        Me.cmbProj2.Size = New System.Drawing.Size(112, 20)
        Me.cmbProj2.TabIndex = 8
        Me.cmbProj2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbProj1
        '
        Me.cmbProj1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuTime.SetContextMenuUltra(Me.cmbProj1, "MnuTime")
        Me.cmbProj1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cmbProj1.Location = New System.Drawing.Point(168, 13)
        Me.cmbProj1.Name = "cmbProj1"
        Me.cmbProj1.Size = New System.Drawing.Size(112, 20)
        Me.cmbProj1.TabIndex = 7
        Me.cmbProj1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbActivity2
        '
        Me.cmbActivity2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuTime.SetContextMenuUltra(Me.cmbActivity2, "MnuTime")
        Me.cmbActivity2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cmbActivity2.Location = New System.Drawing.Point(304, 13)
        Me.cmbActivity2.Name = "cmbActivity2"
        Me.cmbActivity2.Size = New System.Drawing.Size(112, 20)
        Me.cmbActivity2.TabIndex = 4
        Me.cmbActivity2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbActivity1
        '
        Me.cmbActivity1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuTime.SetContextMenuUltra(Me.cmbActivity1, "MnuTime")
        Me.cmbActivity1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cmbActivity1.Location = New System.Drawing.Point(168, 13)
        Me.cmbActivity1.Name = "cmbActivity1"
        Me.cmbActivity1.Size = New System.Drawing.Size(112, 20)
        Me.cmbActivity1.TabIndex = 3
        Me.cmbActivity1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 100
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.cmbDate2)
        Me.GroupBox2.Controls.Add(Me.cmbDate1)
        Me.GroupBox2.Controls.Add(Me.optFromDate)
        Me.GroupBox2.Controls.Add(Me.optAllDate)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox2.Location = New System.Drawing.Point(6, 129)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(426, 43)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Time Entry Filters "
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "This panel allows to limit the records to a certain Date range.")
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(280, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 16)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "To"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbDate2
        '
        Me.cmbDate2.CustomFormat = ""
        Me.cmbDate2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDate2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cmbDate2.Location = New System.Drawing.Point(304, 17)
        Me.cmbDate2.Name = "cmbDate2"
        Me.cmbDate2.Size = New System.Drawing.Size(112, 20)
        Me.cmbDate2.TabIndex = 4
        Me.cmbDate2.Value = New Date(2004, 7, 14, 0, 0, 0, 0)
        '
        'cmbDate1
        '
        Me.cmbDate1.CustomFormat = ""
        Me.cmbDate1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDate1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cmbDate1.Location = New System.Drawing.Point(168, 17)
        Me.cmbDate1.Name = "cmbDate1"
        Me.cmbDate1.Size = New System.Drawing.Size(112, 20)
        Me.cmbDate1.TabIndex = 3
        Me.cmbDate1.Value = New Date(2004, 7, 15, 0, 0, 0, 0)
        '
        'optFromDate
        '
        Me.optFromDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFromDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFromDate.Location = New System.Drawing.Point(120, 20)
        Me.optFromDate.Name = "optFromDate"
        Me.optFromDate.Size = New System.Drawing.Size(54, 16)
        Me.optFromDate.TabIndex = 2
        Me.optFromDate.Text = "From"
        '
        'optAllDate
        '
        Me.optAllDate.Checked = True
        Me.optAllDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAllDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAllDate.Location = New System.Drawing.Point(84, 20)
        Me.optAllDate.Name = "optAllDate"
        Me.optAllDate.Size = New System.Drawing.Size(48, 16)
        Me.optAllDate.TabIndex = 1
        Me.optAllDate.TabStop = True
        Me.optAllDate.Text = "All"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Date"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.cmbEmp1)
        Me.GroupBox3.Controls.Add(Me.cmbEmp2)
        Me.GroupBox3.Controls.Add(Me.optFromEmp)
        Me.GroupBox3.Controls.Add(Me.optAllEmp)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 166)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(426, 43)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "This panel allows to limit the records to a certain Employee range.")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(280, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(24, 16)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "To"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Employee"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optFromEmp
        '
        Me.optFromEmp.Location = New System.Drawing.Point(120, 16)
        Me.optFromEmp.Name = "optFromEmp"
        Me.optFromEmp.Size = New System.Drawing.Size(54, 16)
        Me.optFromEmp.TabIndex = 2
        Me.optFromEmp.Text = "From"
        '
        'optAllEmp
        '
        Me.optAllEmp.Checked = True
        Me.optAllEmp.Location = New System.Drawing.Point(84, 16)
        Me.optAllEmp.Name = "optAllEmp"
        Me.optAllEmp.Size = New System.Drawing.Size(48, 16)
        Me.optAllEmp.TabIndex = 1
        Me.optAllEmp.TabStop = True
        Me.optAllEmp.Text = "All"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.cmbProj2)
        Me.GroupBox4.Controls.Add(Me.cmbProj1)
        Me.GroupBox4.Controls.Add(Me.optFromProj)
        Me.GroupBox4.Controls.Add(Me.optAllProj)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 203)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(426, 43)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox4, "This panel allows to limit the records to a certain Project range.")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(280, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 16)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "To"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optFromProj
        '
        Me.optFromProj.Location = New System.Drawing.Point(120, 16)
        Me.optFromProj.Name = "optFromProj"
        Me.optFromProj.Size = New System.Drawing.Size(54, 16)
        Me.optFromProj.TabIndex = 2
        Me.optFromProj.Text = "From"
        '
        'optAllProj
        '
        Me.optAllProj.Checked = True
        Me.optAllProj.Location = New System.Drawing.Point(84, 16)
        Me.optAllProj.Name = "optAllProj"
        Me.optAllProj.Size = New System.Drawing.Size(48, 16)
        Me.optAllProj.TabIndex = 1
        Me.optAllProj.TabStop = True
        Me.optAllProj.Text = "All"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Project"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.cmbActivity2)
        Me.GroupBox5.Controls.Add(Me.cmbActivity1)
        Me.GroupBox5.Controls.Add(Me.optFromActivity)
        Me.GroupBox5.Controls.Add(Me.optAllActivity)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 240)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(426, 43)
        Me.GroupBox5.TabIndex = 16
        Me.GroupBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox5, "This panel allows to limit the records to a certain Activity range.")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(280, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(24, 16)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "To"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optFromActivity
        '
        Me.optFromActivity.Location = New System.Drawing.Point(120, 16)
        Me.optFromActivity.Name = "optFromActivity"
        Me.optFromActivity.Size = New System.Drawing.Size(54, 16)
        Me.optFromActivity.TabIndex = 2
        Me.optFromActivity.Text = "From"
        '
        'optAllActivity
        '
        Me.optAllActivity.Checked = True
        Me.optAllActivity.Location = New System.Drawing.Point(84, 16)
        Me.optAllActivity.Name = "optAllActivity"
        Me.optAllActivity.Size = New System.Drawing.Size(48, 16)
        Me.optAllActivity.TabIndex = 1
        Me.optAllActivity.TabStop = True
        Me.optAllActivity.Text = "All"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Activity"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdRefresh
        '
        Me.cmdRefresh.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRefresh.Image = CType(resources.GetObject("cmdRefresh.Image"), System.Drawing.Image)
        Me.cmdRefresh.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdRefresh.Location = New System.Drawing.Point(360, 48)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(56, 46)
        Me.cmdRefresh.TabIndex = 1
        Me.cmdRefresh.Text = "&Refresh"
        Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdRefresh, "Click on this button prior to sending your data via email.")
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'cmdclose
        '
        Me.cmdclose.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdclose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclose.Image = CType(resources.GetObject("cmdclose.Image"), System.Drawing.Image)
        Me.cmdclose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdclose.Location = New System.Drawing.Point(296, 48)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(56, 46)
        Me.cmdclose.TabIndex = 2
        Me.cmdclose.Text = "&Close"
        Me.cmdclose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdclose, "Close this form")
        Me.cmdclose.UseVisualStyleBackColor = False
        '
        'cmdView
        '
        Me.cmdView.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdView.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdView.Image = CType(resources.GetObject("cmdView.Image"), System.Drawing.Image)
        Me.cmdView.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdView.Location = New System.Drawing.Point(232, 48)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(56, 46)
        Me.cmdView.TabIndex = 3
        Me.cmdView.Text = "&View"
        Me.cmdView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdView, "View the selected records")
        Me.cmdView.UseVisualStyleBackColor = False
        '
        'cmdSend
        '
        Me.cmdSend.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdSend.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSend.Image = CType(resources.GetObject("cmdSend.Image"), System.Drawing.Image)
        Me.cmdSend.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSend.Location = New System.Drawing.Point(168, 48)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(56, 46)
        Me.cmdSend.TabIndex = 4
        Me.cmdSend.Text = "&Send"
        Me.cmdSend.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSend, "Send data via Email / Save as attachment")
        Me.cmdSend.UseVisualStyleBackColor = False
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Image = CType(resources.GetObject("cmdHelp.Image"), System.Drawing.Image)
        Me.cmdHelp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdHelp.Location = New System.Drawing.Point(104, 48)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(56, 46)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdHelp, "Help for eTools")
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkMemo)
        Me.GroupBox6.Controls.Add(Me.lblCurMul)
        Me.GroupBox6.Controls.Add(Me.txtCurMul)
        Me.GroupBox6.Controls.Add(Me.chkFlag1)
        Me.GroupBox6.Controls.Add(Me.chkFlag2)
        Me.GroupBox6.Controls.Add(Me.chkFlag3)
        Me.GroupBox6.Controls.Add(Me.chkBillable)
        Me.GroupBox6.Controls.Add(Me.chkOT)
        Me.GroupBox6.Controls.Add(Me.chkXT)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 277)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(426, 70)
        Me.GroupBox6.TabIndex = 17
        Me.GroupBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox6, "Allows you to filter the record selection")
        '
        'chkMemo
        '
        Me.chkMemo.BackColor = System.Drawing.Color.Transparent
        Me.chkMemo.Location = New System.Drawing.Point(297, 49)
        Me.chkMemo.Name = "chkMemo"
        Me.chkMemo.Size = New System.Drawing.Size(126, 18)
        Me.chkMemo.TabIndex = 11
        Me.chkMemo.Text = "Do not send Memo"
        Me.chkMemo.UseVisualStyleBackColor = False
        '
        'lblCurMul
        '
        Me.lblCurMul.Location = New System.Drawing.Point(293, 10)
        Me.lblCurMul.Name = "lblCurMul"
        Me.lblCurMul.Size = New System.Drawing.Size(104, 16)
        Me.lblCurMul.TabIndex = 7
        Me.lblCurMul.Text = "Currency Multiplier"
        Me.lblCurMul.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCurMul
        '
        Me.txtCurMul.Location = New System.Drawing.Point(297, 27)
        Me.txtCurMul.MaxLength = 6
        Me.txtCurMul.Name = "txtCurMul"
        Me.txtCurMul.Size = New System.Drawing.Size(88, 20)
        Me.txtCurMul.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtCurMul, "Enter the Currency Multiplier value")
        '
        'chkFlag1
        '
        Me.chkFlag1.Location = New System.Drawing.Point(184, 14)
        Me.chkFlag1.Name = "chkFlag1"
        Me.chkFlag1.Size = New System.Drawing.Size(80, 18)
        Me.chkFlag1.TabIndex = 3
        Me.chkFlag1.Text = "Flag &1"
        '
        'chkFlag2
        '
        Me.chkFlag2.Location = New System.Drawing.Point(184, 32)
        Me.chkFlag2.Name = "chkFlag2"
        Me.chkFlag2.Size = New System.Drawing.Size(80, 18)
        Me.chkFlag2.TabIndex = 4
        Me.chkFlag2.Text = "Flag &2"
        '
        'chkFlag3
        '
        Me.chkFlag3.Location = New System.Drawing.Point(184, 48)
        Me.chkFlag3.Name = "chkFlag3"
        Me.chkFlag3.Size = New System.Drawing.Size(80, 18)
        Me.chkFlag3.TabIndex = 5
        Me.chkFlag3.Text = "Flag &3"
        '
        'chkBillable
        '
        Me.chkBillable.Location = New System.Drawing.Point(40, 14)
        Me.chkBillable.Name = "chkBillable"
        Me.chkBillable.Size = New System.Drawing.Size(112, 18)
        Me.chkBillable.TabIndex = 0
        Me.chkBillable.Text = "&Billable Only"
        '
        'chkOT
        '
        Me.chkOT.Location = New System.Drawing.Point(40, 32)
        Me.chkOT.Name = "chkOT"
        Me.chkOT.Size = New System.Drawing.Size(112, 18)
        Me.chkOT.TabIndex = 1
        Me.chkOT.Text = "&OT Only"
        '
        'chkXT
        '
        Me.chkXT.Location = New System.Drawing.Point(40, 48)
        Me.chkXT.Name = "chkXT"
        Me.chkXT.Size = New System.Drawing.Size(112, 18)
        Me.chkXT.TabIndex = 2
        Me.chkXT.Text = "&XT Only"
        '
        'Txt_Subj
        '
        Me.Txt_Subj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Subj.Location = New System.Drawing.Point(88, 80)
        Me.Txt_Subj.Name = "Txt_Subj"
        Me.Txt_Subj.Size = New System.Drawing.Size(296, 20)
        Me.Txt_Subj.TabIndex = 3
        Me.Txt_Subj.Text = "BillQuick Timecard via BillQuick eTools"
        Me.ToolTip1.SetToolTip(Me.Txt_Subj, "BillQuick Timecard via BillQuick eTools")
        '
        'chkSkipEmail
        '
        Me.chkSkipEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSkipEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSkipEmail.Location = New System.Drawing.Point(338, 50)
        Me.chkSkipEmail.Name = "chkSkipEmail"
        Me.chkSkipEmail.Size = New System.Drawing.Size(83, 16)
        Me.chkSkipEmail.TabIndex = 13
        Me.chkSkipEmail.Text = "&Email Later"
        Me.ToolTip1.SetToolTip(Me.chkSkipEmail, "Allows you to mail or save user info")
        '
        'chkSaveEmailAddress
        '
        Me.chkSaveEmailAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveEmailAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSaveEmailAddress.Location = New System.Drawing.Point(338, 22)
        Me.chkSaveEmailAddress.Name = "chkSaveEmailAddress"
        Me.chkSaveEmailAddress.Size = New System.Drawing.Size(80, 16)
        Me.chkSaveEmailAddress.TabIndex = 12
        Me.chkSaveEmailAddress.Text = "Re&member"
        Me.ToolTip1.SetToolTip(Me.chkSaveEmailAddress, "Check to remember Email data")
        '
        'Txt_From
        '
        Me.Txt_From.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_From.Location = New System.Drawing.Point(88, 52)
        Me.Txt_From.Name = "Txt_From"
        Me.Txt_From.Size = New System.Drawing.Size(232, 20)
        Me.Txt_From.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Txt_From, "Email address of the sender. (You)")
        '
        'txt_To
        '
        Me.txt_To.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_To.Location = New System.Drawing.Point(88, 24)
        Me.txt_To.Name = "txt_To"
        Me.txt_To.Size = New System.Drawing.Size(232, 20)
        Me.txt_To.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txt_To, "Email address of the person receiving this data.")
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me._frmMaintime_Toolbars_Dock_Area_Bottom)
        Me.GroupBox7.Controls.Add(Me._frmMaintime_Toolbars_Dock_Area_Left)
        Me.GroupBox7.Controls.Add(Me._frmMaintime_Toolbars_Dock_Area_Right)
        Me.GroupBox7.Controls.Add(Me.cmdRefresh)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.cmdclose)
        Me.GroupBox7.Controls.Add(Me.cmdView)
        Me.GroupBox7.Controls.Add(Me.cmdSend)
        Me.GroupBox7.Controls.Add(Me.cmdHelp)
        Me.GroupBox7.Controls.Add(Me._frmMaintime_Toolbars_Dock_Area_Top)
        Me.GroupBox7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox7.Location = New System.Drawing.Point(6, 354)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(426, 103)
        Me.GroupBox7.TabIndex = 18
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Preview  "
        '
        '_frmMaintime_Toolbars_Dock_Area_Bottom
        '
        Me._frmMaintime_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaintime_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.AliceBlue
        Me._frmMaintime_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMaintime_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaintime_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(3, 100)
        Me._frmMaintime_Toolbars_Dock_Area_Bottom.Name = "_frmMaintime_Toolbars_Dock_Area_Bottom"
        Me._frmMaintime_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(420, 0)
        Me._frmMaintime_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MnuTime
        '
        'MnuTime
        '
        Me.MnuTime.DesignerFlags = 1
        Me.MnuTime.DockWithinContainer = Me
        Me.MnuTime.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MnuTime.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(195, 513)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(68, 22)
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1})
        UltraToolbar1.Text = "MnuTime"
        UltraToolbar1.Visible = False
        Me.MnuTime.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        PopupMenuTool2.SharedProps.Caption = "MnuTime"
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2})
        ButtonTool3.SharedProps.Caption = "Sort by ID"
        ButtonTool4.SharedProps.Caption = "Sort by Name"
        Me.MnuTime.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool2, ButtonTool3, ButtonTool4})
        '
        '_frmMaintime_Toolbars_Dock_Area_Left
        '
        Me._frmMaintime_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaintime_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.AliceBlue
        Me._frmMaintime_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMaintime_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaintime_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(3, 16)
        Me._frmMaintime_Toolbars_Dock_Area_Left.Name = "_frmMaintime_Toolbars_Dock_Area_Left"
        Me._frmMaintime_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 84)
        Me._frmMaintime_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MnuTime
        '
        '_frmMaintime_Toolbars_Dock_Area_Right
        '
        Me._frmMaintime_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaintime_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.AliceBlue
        Me._frmMaintime_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMaintime_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaintime_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(423, 16)
        Me._frmMaintime_Toolbars_Dock_Area_Right.Name = "_frmMaintime_Toolbars_Dock_Area_Right"
        Me._frmMaintime_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 84)
        Me._frmMaintime_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MnuTime
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(232, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(184, 20)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = " Selected Records ="
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_frmMaintime_Toolbars_Dock_Area_Top
        '
        Me._frmMaintime_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaintime_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.AliceBlue
        Me._frmMaintime_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMaintime_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaintime_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(3, 16)
        Me._frmMaintime_Toolbars_Dock_Area_Top.Name = "_frmMaintime_Toolbars_Dock_Area_Top"
        Me._frmMaintime_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(420, 0)
        Me._frmMaintime_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MnuTime
        '
        'grpMailSettings
        '
        Me.grpMailSettings.BackColor = System.Drawing.Color.Transparent
        Me.grpMailSettings.Controls.Add(Me.Txt_Subj)
        Me.grpMailSettings.Controls.Add(Me.chkSkipEmail)
        Me.grpMailSettings.Controls.Add(Me.chkSaveEmailAddress)
        Me.grpMailSettings.Controls.Add(Me.Txt_From)
        Me.grpMailSettings.Controls.Add(Me.txt_To)
        Me.grpMailSettings.Controls.Add(Me.Label2)
        Me.grpMailSettings.Controls.Add(Me.Label3)
        Me.grpMailSettings.Controls.Add(Me.Label4)
        Me.grpMailSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMailSettings.ForeColor = System.Drawing.Color.RoyalBlue
        Me.grpMailSettings.Location = New System.Drawing.Point(6, 6)
        Me.grpMailSettings.Name = "grpMailSettings"
        Me.grpMailSettings.Size = New System.Drawing.Size(426, 120)
        Me.grpMailSettings.TabIndex = 0
        Me.grpMailSettings.TabStop = False
        Me.grpMailSettings.Text = "Delivery Settings "
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(22, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(22, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "From :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(22, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Subject :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmMaintime
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(435, 462)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpMailSettings)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaintime"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Send Time Entries"
        Me.TopMost = True
        CType(Me.cmbEmp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEmp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProj2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProj1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbActivity2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbActivity1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.MnuTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMailSettings.ResumeLayout(False)
        Me.grpMailSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MnuTime As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbDate2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbDate1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents optFromDate As System.Windows.Forms.RadioButton
    Friend WithEvents optAllDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents optFromEmp As System.Windows.Forms.RadioButton
    Friend WithEvents optAllEmp As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbEmp1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbEmp2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbProj2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbProj1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents optFromProj As System.Windows.Forms.RadioButton
    Friend WithEvents optAllProj As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbActivity2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbActivity1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents optFromActivity As System.Windows.Forms.RadioButton
    Friend WithEvents optAllActivity As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents _frmMaintime_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaintime_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaintime_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents cmdView As System.Windows.Forms.Button
    Friend WithEvents cmdSend As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents _frmMaintime_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCurMul As System.Windows.Forms.Label
    Friend WithEvents txtCurMul As System.Windows.Forms.TextBox
    Friend WithEvents chkFlag1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlag2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlag3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBillable As System.Windows.Forms.CheckBox
    Friend WithEvents chkOT As System.Windows.Forms.CheckBox
    Friend WithEvents chkXT As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_Subj As System.Windows.Forms.TextBox
    Friend WithEvents chkSkipEmail As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveEmailAddress As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_From As System.Windows.Forms.TextBox
    Friend WithEvents txt_To As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpMailSettings As System.Windows.Forms.GroupBox
End Class
