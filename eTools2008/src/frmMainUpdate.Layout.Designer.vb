Partial Class frmMainUpdate
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim NULL_TLS_Help As Infragistics.Win.UltraWinToolbars.PopupMenuTool
        Dim NULL_TLS_Options As Infragistics.Win.UltraWinToolbars.PopupMenuTool
        Dim resources As System.ComponentModel.ComponentResourceManager
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        resources = New System.ComponentModel.ComponentResourceManager(GetType(frmMainUpdate))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MnuOther")
        NULL_TLS_Help = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnuOther")
        NULL_TLS_Options = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnuOther")
        ButtonTool6 = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID")
        ButtonTool1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Name")
        ButtonTool7 = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID")
        ButtonTool2 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Name")
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkVendor = New System.Windows.Forms.CheckBox
        Me.chkMemoEV = New System.Windows.Forms.CheckBox
        Me.Frev3 = New System.Windows.Forms.GroupBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmbstateemp2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbstateemp1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromStateEmp = New System.Windows.Forms.RadioButton
        Me.OptAllStateEmp = New System.Windows.Forms.RadioButton
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblCurMulEmp = New System.Windows.Forms.Label
        Me.txtCurMulEmp = New System.Windows.Forms.TextBox
        Me.Frev2 = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.cmbDateEmployee2 = New System.Windows.Forms.DateTimePicker
        Me.cmbDateEmployee1 = New System.Windows.Forms.DateTimePicker
        Me.OptFromDateEmp = New System.Windows.Forms.RadioButton
        Me.OptAllDateEmp = New System.Windows.Forms.RadioButton
        Me.Label26 = New System.Windows.Forms.Label
        Me.Frev1 = New System.Windows.Forms.GroupBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.cmbemployee2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbemployee1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromEmployee = New System.Windows.Forms.RadioButton
        Me.Label30 = New System.Windows.Forms.Label
        Me.OptAllEmployee = New System.Windows.Forms.RadioButton
        Me.Frev4 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.cmbemployeeGrp2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbemployeeGrp1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromEmployeeGrp = New System.Windows.Forms.RadioButton
        Me.OptAllEmployeeGrp = New System.Windows.Forms.RadioButton
        Me.Label35 = New System.Windows.Forms.Label
        Me.ChkSecurity = New System.Windows.Forms.CheckBox
        Me.FrEmpFil = New System.Windows.Forms.GroupBox
        Me.OptVenGrp = New System.Windows.Forms.RadioButton
        Me.OptEmpGrp = New System.Windows.Forms.RadioButton
        Me.OptEmployee = New System.Windows.Forms.RadioButton
        Me.OptVendor = New System.Windows.Forms.RadioButton
        Me.OptBothEmpVen = New System.Windows.Forms.RadioButton
        Me.ChkEmpVen = New System.Windows.Forms.CheckBox
        Me.lblempven = New System.Windows.Forms.Label
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkMemoC = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ChkClientContact = New System.Windows.Forms.CheckBox
        Me.Frcl2 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbDateClient2 = New System.Windows.Forms.DateTimePicker
        Me.cmbDateClient1 = New System.Windows.Forms.DateTimePicker
        Me.OptFromDateCL = New System.Windows.Forms.RadioButton
        Me.OptAllDateCL = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.Frcl3 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbstatecl2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbstatecl1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromStateCL = New System.Windows.Forms.RadioButton
        Me.OptAllStateCL = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.Frcl1 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbclient2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbclient1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromClient = New System.Windows.Forms.RadioButton
        Me.OptAllClient = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.ChkClient = New System.Windows.Forms.CheckBox
        Me.lblClient = New System.Windows.Forms.Label
        Me.ChkClientAddress = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkMemoAC = New System.Windows.Forms.CheckBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtCurMulAct = New System.Windows.Forms.TextBox
        Me.FrAC1 = New System.Windows.Forms.GroupBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.cmbActivity2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbActivity1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromActivity = New System.Windows.Forms.RadioButton
        Me.OptAllActivity = New System.Windows.Forms.RadioButton
        Me.FrAC2 = New System.Windows.Forms.GroupBox
        Me.OptActivityB = New System.Windows.Forms.RadioButton
        Me.OptActivityNB = New System.Windows.Forms.RadioButton
        Me.OptActivityBoth = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.optActiivtyGrp = New System.Windows.Forms.RadioButton
        Me.optActiivty = New System.Windows.Forms.RadioButton
        Me.FrAC3 = New System.Windows.Forms.GroupBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbActivityGrp2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbActivityGrp1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromActivityGrp = New System.Windows.Forms.RadioButton
        Me.OptAllActivityGrp = New System.Windows.Forms.RadioButton
        Me.ChkActivity = New System.Windows.Forms.CheckBox
        Me.LblActivity = New System.Windows.Forms.Label
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkMemoEC = New System.Windows.Forms.CheckBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtCurMulExp = New System.Windows.Forms.TextBox
        Me.FrEC3 = New System.Windows.Forms.GroupBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.cmbexpenseGrp2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbexpenseGrp1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromExpenseGrp = New System.Windows.Forms.RadioButton
        Me.OptAllExpenseGrp = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optExpenseGrp = New System.Windows.Forms.RadioButton
        Me.optExpense = New System.Windows.Forms.RadioButton
        Me.FrEC2 = New System.Windows.Forms.GroupBox
        Me.OptExpenseB = New System.Windows.Forms.RadioButton
        Me.OptExpenseNB = New System.Windows.Forms.RadioButton
        Me.OptExpenseBoth = New System.Windows.Forms.RadioButton
        Me.FrEC1 = New System.Windows.Forms.GroupBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.cmbexpense2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbexpense1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromExpense = New System.Windows.Forms.RadioButton
        Me.OptAllExpense = New System.Windows.Forms.RadioButton
        Me.ChkExpense = New System.Windows.Forms.CheckBox
        Me.LblExpense = New System.Windows.Forms.Label
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkMemoPL = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtCurMulProj = New System.Windows.Forms.TextBox
        Me.Frpr6 = New System.Windows.Forms.GroupBox
        Me.CmbStatusPR = New System.Windows.Forms.ComboBox
        Me.Frpr7 = New System.Windows.Forms.GroupBox
        Me.ChkBPR = New System.Windows.Forms.CheckBox
        Me.ChkESPR = New System.Windows.Forms.CheckBox
        Me.ChkFSPR = New System.Windows.Forms.CheckBox
        Me.Frpr5 = New System.Windows.Forms.GroupBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.CmbDatePR2 = New System.Windows.Forms.DateTimePicker
        Me.CmbDatePR1 = New System.Windows.Forms.DateTimePicker
        Me.OptFromDatePR = New System.Windows.Forms.RadioButton
        Me.OptAllDatePR = New System.Windows.Forms.RadioButton
        Me.Label15 = New System.Windows.Forms.Label
        Me.Frpr4 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmbeid2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbeid1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromEIDPR = New System.Windows.Forms.RadioButton
        Me.OptAllEIDPR = New System.Windows.Forms.RadioButton
        Me.Label14 = New System.Windows.Forms.Label
        Me.Frpr3 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmbcid2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbcid1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromCIDPR = New System.Windows.Forms.RadioButton
        Me.OptAllCIDPR = New System.Windows.Forms.RadioButton
        Me.Label13 = New System.Windows.Forms.Label
        Me.Frpr2 = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbstate2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbstate1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromSPR = New System.Windows.Forms.RadioButton
        Me.OptAllSPR = New System.Windows.Forms.RadioButton
        Me.Frpr1 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmbproject2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbproject1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromIDPR = New System.Windows.Forms.RadioButton
        Me.OptAllIDPR = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.LblProject = New System.Windows.Forms.Label
        Me.ChkProject = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkAllocateItems = New System.Windows.Forms.CheckBox
        Me.FrPc2 = New System.Windows.Forms.GroupBox
        Me.ChkPCExp = New System.Windows.Forms.CheckBox
        Me.ChkPCAct = New System.Windows.Forms.CheckBox
        Me.ChkPCEmp = New System.Windows.Forms.CheckBox
        Me.FrPc1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbProjctn2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbProjctn1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromprojectctn = New System.Windows.Forms.RadioButton
        Me.OptAllprojectctn = New System.Windows.Forms.RadioButton
        Me.Label31 = New System.Windows.Forms.Label
        Me.lblProjctn = New System.Windows.Forms.Label
        Me.ChkProjCnt = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.gbTerms = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbTerms2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbTerms1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OptFromTerms = New System.Windows.Forms.RadioButton
        Me.OptAllTerms = New System.Windows.Forms.RadioButton
        Me.lblTermName = New System.Windows.Forms.Label
        Me.lblTerms = New System.Windows.Forms.Label
        Me.chkTerms = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grpMailSettings = New System.Windows.Forms.GroupBox
        Me.Txt_Subj = New System.Windows.Forms.TextBox
        Me.chkSkipEmail = New System.Windows.Forms.CheckBox
        Me.chkSaveEmailAddress = New System.Windows.Forms.CheckBox
        Me.Txt_From = New System.Windows.Forms.TextBox
        Me.txt_To = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.cmdclose = New System.Windows.Forms.Button
        Me.cmdView = New System.Windows.Forms.Button
        Me.cmdSend = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmMainUpdate_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmMainUpdate_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.MnuOther = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMainUpdate_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMainUpdate_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraTabPageControl1.SuspendLayout()
        Me.Frev3.SuspendLayout()
        CType(Me.cmbstateemp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbstateemp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frev2.SuspendLayout()
        Me.Frev1.SuspendLayout()
        CType(Me.cmbemployee2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbemployee1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frev4.SuspendLayout()
        CType(Me.cmbemployeeGrp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbemployeeGrp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrEmpFil.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Frcl2.SuspendLayout()
        Me.Frcl3.SuspendLayout()
        CType(Me.cmbstatecl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbstatecl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frcl1.SuspendLayout()
        CType(Me.cmbclient2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbclient1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        Me.FrAC1.SuspendLayout()
        CType(Me.cmbActivity2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbActivity1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrAC2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.FrAC3.SuspendLayout()
        CType(Me.cmbActivityGrp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbActivityGrp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.FrEC3.SuspendLayout()
        CType(Me.cmbexpenseGrp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbexpenseGrp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.FrEC2.SuspendLayout()
        Me.FrEC1.SuspendLayout()
        CType(Me.cmbexpense2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbexpense1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Frpr6.SuspendLayout()
        Me.Frpr7.SuspendLayout()
        Me.Frpr5.SuspendLayout()
        Me.Frpr4.SuspendLayout()
        CType(Me.cmbeid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbeid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frpr3.SuspendLayout()
        CType(Me.cmbcid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbcid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frpr2.SuspendLayout()
        CType(Me.cmbstate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbstate1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frpr1.SuspendLayout()
        CType(Me.cmbproject2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbproject1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        Me.FrPc2.SuspendLayout()
        Me.FrPc1.SuspendLayout()
        CType(Me.cmbProjctn2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProjctn1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl7.SuspendLayout()
        Me.gbTerms.SuspendLayout()
        CType(Me.cmbTerms2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTerms1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.grpMailSettings.SuspendLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.frmMainUpdate_Fill_Panel.SuspendLayout()
        CType(Me.MnuOther, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.chkVendor)
        Me.UltraTabPageControl1.Controls.Add(Me.chkMemoEV)
        Me.UltraTabPageControl1.Controls.Add(Me.Frev3)
        Me.UltraTabPageControl1.Controls.Add(Me.lblCurMulEmp)
        Me.UltraTabPageControl1.Controls.Add(Me.txtCurMulEmp)
        Me.UltraTabPageControl1.Controls.Add(Me.Frev2)
        Me.UltraTabPageControl1.Controls.Add(Me.Frev1)
        Me.UltraTabPageControl1.Controls.Add(Me.Frev4)
        Me.UltraTabPageControl1.Controls.Add(Me.ChkSecurity)
        Me.UltraTabPageControl1.Controls.Add(Me.FrEmpFil)
        Me.UltraTabPageControl1.Controls.Add(Me.ChkEmpVen)
        Me.UltraTabPageControl1.Controls.Add(Me.lblempven)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(426, 245)
        '
        'chkVendor
        '
        Me.chkVendor.BackColor = System.Drawing.Color.Transparent
        Me.chkVendor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkVendor.Location = New System.Drawing.Point(16, 8)
        Me.chkVendor.Name = "chkVendor"
        Me.chkVendor.Size = New System.Drawing.Size(207, 15)
        Me.chkVendor.TabIndex = 20
        Me.chkVendor.Text = "Do not send Vendor &List"
        Me.chkVendor.UseVisualStyleBackColor = False
        '
        'chkMemoEV
        '
        Me.chkMemoEV.BackColor = System.Drawing.Color.Transparent
        Me.chkMemoEV.Location = New System.Drawing.Point(16, 21)
        Me.chkMemoEV.Name = "chkMemoEV"
        Me.chkMemoEV.Size = New System.Drawing.Size(126, 18)
        Me.chkMemoEV.TabIndex = 19
        Me.chkMemoEV.Text = "Do not send Memo"
        Me.chkMemoEV.UseVisualStyleBackColor = False
        '
        'Frev3
        '
        Me.Frev3.Controls.Add(Me.Label27)
        Me.Frev3.Controls.Add(Me.cmbstateemp2)
        Me.Frev3.Controls.Add(Me.cmbstateemp1)
        Me.Frev3.Controls.Add(Me.OptFromStateEmp)
        Me.Frev3.Controls.Add(Me.OptAllStateEmp)
        Me.Frev3.Controls.Add(Me.Label28)
        Me.Frev3.Location = New System.Drawing.Point(3, 200)
        Me.Frev3.Name = "Frev3"
        Me.Frev3.Size = New System.Drawing.Size(414, 40)
        Me.Frev3.TabIndex = 4
        Me.Frev3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frev3, "This panel allows to limit the records to a certain State range.")
        Me.Frev3.Visible = False
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(272, 12)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(24, 16)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "To"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbstateemp2
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Me.cmbstateemp2.Appearance = Appearance1
        Me.cmbstateemp2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbstateemp2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbstateemp2.Location = New System.Drawing.Point(296, 11)
        Me.cmbstateemp2.Name = "cmbstateemp2"
        Me.cmbstateemp2.Size = New System.Drawing.Size(112, 20)
        Me.cmbstateemp2.TabIndex = 4
        Me.cmbstateemp2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbstateemp1
        '
        Appearance5.BackColor = System.Drawing.Color.White
        Me.cmbstateemp1.Appearance = Appearance5
        Me.cmbstateemp1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbstateemp1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbstateemp1.Location = New System.Drawing.Point(160, 11)
        Me.cmbstateemp1.Name = "cmbstateemp1"
        Me.cmbstateemp1.Size = New System.Drawing.Size(112, 20)
        Me.cmbstateemp1.TabIndex = 3
        Me.cmbstateemp1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromStateEmp
        '
        Me.OptFromStateEmp.Location = New System.Drawing.Point(112, 16)
        Me.OptFromStateEmp.Name = "OptFromStateEmp"
        Me.OptFromStateEmp.Size = New System.Drawing.Size(50, 16)
        Me.OptFromStateEmp.TabIndex = 2
        Me.OptFromStateEmp.Text = "From"
        '
        'OptAllStateEmp
        '
        Me.OptAllStateEmp.Checked = True
        Me.OptAllStateEmp.Location = New System.Drawing.Point(77, 16)
        Me.OptAllStateEmp.Name = "OptAllStateEmp"
        Me.OptAllStateEmp.Size = New System.Drawing.Size(40, 16)
        Me.OptAllStateEmp.TabIndex = 1
        Me.OptAllStateEmp.TabStop = True
        Me.OptAllStateEmp.Text = "All"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(8, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(56, 16)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "State"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurMulEmp
        '
        Me.lblCurMulEmp.BackColor = System.Drawing.Color.Transparent
        Me.lblCurMulEmp.Location = New System.Drawing.Point(14, 210)
        Me.lblCurMulEmp.Name = "lblCurMulEmp"
        Me.lblCurMulEmp.Size = New System.Drawing.Size(143, 16)
        Me.lblCurMulEmp.TabIndex = 18
        Me.lblCurMulEmp.Text = "Currency Multiplier"
        Me.lblCurMulEmp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCurMulEmp
        '
        Me.txtCurMulEmp.Location = New System.Drawing.Point(163, 210)
        Me.txtCurMulEmp.MaxLength = 6
        Me.txtCurMulEmp.Name = "txtCurMulEmp"
        Me.txtCurMulEmp.Size = New System.Drawing.Size(111, 20)
        Me.txtCurMulEmp.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.txtCurMulEmp, "Enter the Currency Multiplier value")
        '
        'Frev2
        '
        Me.Frev2.BackColor = System.Drawing.Color.Transparent
        Me.Frev2.Controls.Add(Me.Label25)
        Me.Frev2.Controls.Add(Me.cmbDateEmployee2)
        Me.Frev2.Controls.Add(Me.cmbDateEmployee1)
        Me.Frev2.Controls.Add(Me.OptFromDateEmp)
        Me.Frev2.Controls.Add(Me.OptAllDateEmp)
        Me.Frev2.Controls.Add(Me.Label26)
        Me.Frev2.Location = New System.Drawing.Point(3, 120)
        Me.Frev2.Name = "Frev2"
        Me.Frev2.Size = New System.Drawing.Size(414, 40)
        Me.Frev2.TabIndex = 3
        Me.Frev2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frev2, "This panel allows to limit the records to a certain Employee Since range.")
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(272, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(24, 16)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "To"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbDateEmployee2
        '
        Me.cmbDateEmployee2.CustomFormat = ""
        Me.cmbDateEmployee2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cmbDateEmployee2.Location = New System.Drawing.Point(296, 12)
        Me.cmbDateEmployee2.Name = "cmbDateEmployee2"
        Me.cmbDateEmployee2.Size = New System.Drawing.Size(112, 20)
        Me.cmbDateEmployee2.TabIndex = 4
        Me.cmbDateEmployee2.Value = New Date(2004, 5, 3, 0, 0, 0, 0)
        '
        'cmbDateEmployee1
        '
        Me.cmbDateEmployee1.CustomFormat = ""
        Me.cmbDateEmployee1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cmbDateEmployee1.Location = New System.Drawing.Point(160, 12)
        Me.cmbDateEmployee1.Name = "cmbDateEmployee1"
        Me.cmbDateEmployee1.Size = New System.Drawing.Size(112, 20)
        Me.cmbDateEmployee1.TabIndex = 3
        Me.cmbDateEmployee1.Value = New Date(2004, 5, 1, 0, 0, 0, 0)
        '
        'OptFromDateEmp
        '
        Me.OptFromDateEmp.Location = New System.Drawing.Point(112, 16)
        Me.OptFromDateEmp.Name = "OptFromDateEmp"
        Me.OptFromDateEmp.Size = New System.Drawing.Size(50, 16)
        Me.OptFromDateEmp.TabIndex = 2
        Me.OptFromDateEmp.Text = "From"
        '
        'OptAllDateEmp
        '
        Me.OptAllDateEmp.Checked = True
        Me.OptAllDateEmp.Location = New System.Drawing.Point(77, 16)
        Me.OptAllDateEmp.Name = "OptAllDateEmp"
        Me.OptAllDateEmp.Size = New System.Drawing.Size(40, 16)
        Me.OptAllDateEmp.TabIndex = 1
        Me.OptAllDateEmp.TabStop = True
        Me.OptAllDateEmp.Text = "All"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 16)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Emp Since"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frev1
        '
        Me.Frev1.BackColor = System.Drawing.Color.Transparent
        Me.Frev1.Controls.Add(Me.Label29)
        Me.Frev1.Controls.Add(Me.cmbemployee2)
        Me.Frev1.Controls.Add(Me.cmbemployee1)
        Me.Frev1.Controls.Add(Me.OptFromEmployee)
        Me.Frev1.Controls.Add(Me.Label30)
        Me.Frev1.Controls.Add(Me.OptAllEmployee)
        Me.Frev1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frev1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Frev1.Location = New System.Drawing.Point(3, 80)
        Me.Frev1.Name = "Frev1"
        Me.Frev1.Size = New System.Drawing.Size(414, 40)
        Me.Frev1.TabIndex = 2
        Me.Frev1.TabStop = False
        Me.Frev1.Text = "Filters"
        Me.ToolTip1.SetToolTip(Me.Frev1, "This panel allows to limit the records to a certain EmployeeID range.")
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(272, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(24, 16)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "To"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbemployee2
        '
        Appearance2.BackColor = System.Drawing.Color.White
        Me.cmbemployee2.Appearance = Appearance2
        Me.cmbemployee2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbemployee2, "MnuOther")
        Me.cmbemployee2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbemployee2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbemployee2.Location = New System.Drawing.Point(296, 12)
        Me.cmbemployee2.Name = "cmbemployee2"
        Me.cmbemployee2.Size = New System.Drawing.Size(112, 20)
        Me.cmbemployee2.TabIndex = 4
        Me.cmbemployee2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbemployee1
        '
        Appearance3.BackColor = System.Drawing.Color.White
        Me.cmbemployee1.Appearance = Appearance3
        Me.cmbemployee1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbemployee1, "MnuOther")
        Me.cmbemployee1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbemployee1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbemployee1.Location = New System.Drawing.Point(160, 12)
        Me.cmbemployee1.Name = "cmbemployee1"
        Me.cmbemployee1.Size = New System.Drawing.Size(112, 20)
        Me.cmbemployee1.TabIndex = 3
        Me.cmbemployee1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromEmployee
        '
        Me.OptFromEmployee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptFromEmployee.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptFromEmployee.Location = New System.Drawing.Point(112, 16)
        Me.OptFromEmployee.Name = "OptFromEmployee"
        Me.OptFromEmployee.Size = New System.Drawing.Size(50, 16)
        Me.OptFromEmployee.TabIndex = 2
        Me.OptFromEmployee.Text = "From"
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(8, 16)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 16)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Emp ID"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OptAllEmployee
        '
        Me.OptAllEmployee.Checked = True
        Me.OptAllEmployee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptAllEmployee.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptAllEmployee.Location = New System.Drawing.Point(77, 16)
        Me.OptAllEmployee.Name = "OptAllEmployee"
        Me.OptAllEmployee.Size = New System.Drawing.Size(40, 16)
        Me.OptAllEmployee.TabIndex = 1
        Me.OptAllEmployee.TabStop = True
        Me.OptAllEmployee.Text = "All"
        '
        'Frev4
        '
        Me.Frev4.BackColor = System.Drawing.Color.Transparent
        Me.Frev4.Controls.Add(Me.Label34)
        Me.Frev4.Controls.Add(Me.cmbemployeeGrp2)
        Me.Frev4.Controls.Add(Me.cmbemployeeGrp1)
        Me.Frev4.Controls.Add(Me.OptFromEmployeeGrp)
        Me.Frev4.Controls.Add(Me.OptAllEmployeeGrp)
        Me.Frev4.Controls.Add(Me.Label35)
        Me.Frev4.Location = New System.Drawing.Point(3, 160)
        Me.Frev4.Name = "Frev4"
        Me.Frev4.Size = New System.Drawing.Size(414, 40)
        Me.Frev4.TabIndex = 16
        Me.Frev4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frev4, "This panel allows to limit the records to a certain Employee Group range.")
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(272, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(24, 16)
        Me.Label34.TabIndex = 4
        Me.Label34.Text = "To"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbemployeeGrp2
        '
        Appearance4.BackColor = System.Drawing.Color.White
        Me.cmbemployeeGrp2.Appearance = Appearance4
        Me.cmbemployeeGrp2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbemployeeGrp2, "MnuOther")
        Me.cmbemployeeGrp2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbemployeeGrp2.Location = New System.Drawing.Point(296, 12)
        Me.cmbemployeeGrp2.Name = "cmbemployeeGrp2"
        Me.cmbemployeeGrp2.Size = New System.Drawing.Size(112, 20)
        Me.cmbemployeeGrp2.TabIndex = 4
        Me.cmbemployeeGrp2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbemployeeGrp1
        '
        Appearance11.BackColor = System.Drawing.Color.White
        Me.cmbemployeeGrp1.Appearance = Appearance11
        Me.cmbemployeeGrp1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbemployeeGrp1, "MnuOther")
        Me.cmbemployeeGrp1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbemployeeGrp1.Location = New System.Drawing.Point(160, 12)
        Me.cmbemployeeGrp1.Name = "cmbemployeeGrp1"
        Me.cmbemployeeGrp1.Size = New System.Drawing.Size(112, 20)
        Me.cmbemployeeGrp1.TabIndex = 3
        Me.cmbemployeeGrp1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromEmployeeGrp
        '
        Me.OptFromEmployeeGrp.Location = New System.Drawing.Point(112, 16)
        Me.OptFromEmployeeGrp.Name = "OptFromEmployeeGrp"
        Me.OptFromEmployeeGrp.Size = New System.Drawing.Size(50, 16)
        Me.OptFromEmployeeGrp.TabIndex = 2
        Me.OptFromEmployeeGrp.Text = "From"
        '
        'OptAllEmployeeGrp
        '
        Me.OptAllEmployeeGrp.Checked = True
        Me.OptAllEmployeeGrp.Location = New System.Drawing.Point(77, 16)
        Me.OptAllEmployeeGrp.Name = "OptAllEmployeeGrp"
        Me.OptAllEmployeeGrp.Size = New System.Drawing.Size(40, 16)
        Me.OptAllEmployeeGrp.TabIndex = 1
        Me.OptAllEmployeeGrp.TabStop = True
        Me.OptAllEmployeeGrp.Text = "All"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(8, 16)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(64, 16)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Emp Grp"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkSecurity
        '
        Me.ChkSecurity.BackColor = System.Drawing.Color.Transparent
        Me.ChkSecurity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ChkSecurity.Location = New System.Drawing.Point(280, 200)
        Me.ChkSecurity.Name = "ChkSecurity"
        Me.ChkSecurity.Size = New System.Drawing.Size(143, 35)
        Me.ChkSecurity.TabIndex = 15
        Me.ChkSecurity.Text = "&Include Security Settings"
        Me.ToolTip1.SetToolTip(Me.ChkSecurity, "Allows you to Send the Security Settings info of the Current Employee")
        Me.ChkSecurity.UseVisualStyleBackColor = False
        '
        'FrEmpFil
        '
        Me.FrEmpFil.BackColor = System.Drawing.Color.Transparent
        Me.FrEmpFil.Controls.Add(Me.OptVenGrp)
        Me.FrEmpFil.Controls.Add(Me.OptEmpGrp)
        Me.FrEmpFil.Controls.Add(Me.OptEmployee)
        Me.FrEmpFil.Controls.Add(Me.OptVendor)
        Me.FrEmpFil.Controls.Add(Me.OptBothEmpVen)
        Me.FrEmpFil.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrEmpFil.ForeColor = System.Drawing.Color.RoyalBlue
        Me.FrEmpFil.Location = New System.Drawing.Point(3, 45)
        Me.FrEmpFil.Name = "FrEmpFil"
        Me.FrEmpFil.Size = New System.Drawing.Size(414, 34)
        Me.FrEmpFil.TabIndex = 1
        Me.FrEmpFil.TabStop = False
        Me.FrEmpFil.Text = "Show"
        Me.ToolTip1.SetToolTip(Me.FrEmpFil, "Allows you to filter the record selection")
        '
        'OptVenGrp
        '
        Me.OptVenGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptVenGrp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptVenGrp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OptVenGrp.Location = New System.Drawing.Point(335, 9)
        Me.OptVenGrp.Name = "OptVenGrp"
        Me.OptVenGrp.Size = New System.Drawing.Size(78, 30)
        Me.OptVenGrp.TabIndex = 4
        Me.OptVenGrp.Text = "Ven Grp"
        '
        'OptEmpGrp
        '
        Me.OptEmpGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptEmpGrp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptEmpGrp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OptEmpGrp.Location = New System.Drawing.Point(256, 9)
        Me.OptEmpGrp.Name = "OptEmpGrp"
        Me.OptEmpGrp.Size = New System.Drawing.Size(76, 30)
        Me.OptEmpGrp.TabIndex = 3
        Me.OptEmpGrp.Text = "Emp Grp"
        '
        'OptEmployee
        '
        Me.OptEmployee.Checked = True
        Me.OptEmployee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptEmployee.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptEmployee.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OptEmployee.Location = New System.Drawing.Point(8, 9)
        Me.OptEmployee.Name = "OptEmployee"
        Me.OptEmployee.Size = New System.Drawing.Size(88, 30)
        Me.OptEmployee.TabIndex = 0
        Me.OptEmployee.TabStop = True
        Me.OptEmployee.Text = "Employee"
        '
        'OptVendor
        '
        Me.OptVendor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptVendor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptVendor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OptVendor.Location = New System.Drawing.Point(96, 9)
        Me.OptVendor.Name = "OptVendor"
        Me.OptVendor.Size = New System.Drawing.Size(86, 30)
        Me.OptVendor.TabIndex = 1
        Me.OptVendor.Text = "Vendor"
        '
        'OptBothEmpVen
        '
        Me.OptBothEmpVen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptBothEmpVen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptBothEmpVen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OptBothEmpVen.Location = New System.Drawing.Point(186, 9)
        Me.OptBothEmpVen.Name = "OptBothEmpVen"
        Me.OptBothEmpVen.Size = New System.Drawing.Size(69, 30)
        Me.OptBothEmpVen.TabIndex = 2
        Me.OptBothEmpVen.Text = "Both"
        '
        'ChkEmpVen
        '
        Me.ChkEmpVen.BackColor = System.Drawing.Color.Transparent
        Me.ChkEmpVen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ChkEmpVen.Location = New System.Drawing.Point(16, 3)
        Me.ChkEmpVen.Name = "ChkEmpVen"
        Me.ChkEmpVen.Size = New System.Drawing.Size(207, 24)
        Me.ChkEmpVen.TabIndex = 0
        Me.ChkEmpVen.Text = "Do not send Employee &List"
        Me.ChkEmpVen.UseVisualStyleBackColor = False
        '
        'lblempven
        '
        Me.lblempven.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblempven.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblempven.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblempven.ForeColor = System.Drawing.Color.Black
        Me.lblempven.Location = New System.Drawing.Point(240, 10)
        Me.lblempven.Name = "lblempven"
        Me.lblempven.Size = New System.Drawing.Size(170, 20)
        Me.lblempven.TabIndex = 9
        Me.lblempven.Text = " Selected Records ="
        Me.lblempven.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.chkMemoC)
        Me.UltraTabPageControl3.Controls.Add(Me.GroupBox5)
        Me.UltraTabPageControl3.Controls.Add(Me.Frcl2)
        Me.UltraTabPageControl3.Controls.Add(Me.Frcl3)
        Me.UltraTabPageControl3.Controls.Add(Me.Frcl1)
        Me.UltraTabPageControl3.Controls.Add(Me.ChkClient)
        Me.UltraTabPageControl3.Controls.Add(Me.lblClient)
        Me.UltraTabPageControl3.Controls.Add(Me.ChkClientAddress)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(426, 245)
        '
        'chkMemoC
        '
        Me.chkMemoC.BackColor = System.Drawing.Color.Transparent
        Me.chkMemoC.Location = New System.Drawing.Point(24, 42)
        Me.chkMemoC.Name = "chkMemoC"
        Me.chkMemoC.Size = New System.Drawing.Size(126, 18)
        Me.chkMemoC.TabIndex = 14
        Me.chkMemoC.Text = "Do not send Memo"
        Me.chkMemoC.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.ChkClientContact)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox5.Location = New System.Drawing.Point(240, 202)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(176, 36)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Include"
        '
        'ChkClientContact
        '
        Me.ChkClientContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkClientContact.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkClientContact.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ChkClientContact.Location = New System.Drawing.Point(38, 15)
        Me.ChkClientContact.Name = "ChkClientContact"
        Me.ChkClientContact.Size = New System.Drawing.Size(128, 16)
        Me.ChkClientContact.TabIndex = 12
        Me.ChkClientContact.Text = "Client Co&ntact"
        '
        'Frcl2
        '
        Me.Frcl2.BackColor = System.Drawing.Color.Transparent
        Me.Frcl2.Controls.Add(Me.Label10)
        Me.Frcl2.Controls.Add(Me.cmbDateClient2)
        Me.Frcl2.Controls.Add(Me.cmbDateClient1)
        Me.Frcl2.Controls.Add(Me.OptFromDateCL)
        Me.Frcl2.Controls.Add(Me.OptAllDateCL)
        Me.Frcl2.Controls.Add(Me.Label6)
        Me.Frcl2.Location = New System.Drawing.Point(3, 120)
        Me.Frcl2.Name = "Frcl2"
        Me.Frcl2.Size = New System.Drawing.Size(414, 40)
        Me.Frcl2.TabIndex = 6
        Me.Frcl2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frcl2, "This panel allows to limit the records to a certain Client Since range.")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(272, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 16)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "To"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbDateClient2
        '
        Me.cmbDateClient2.CustomFormat = ""
        Me.cmbDateClient2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cmbDateClient2.Location = New System.Drawing.Point(296, 12)
        Me.cmbDateClient2.Name = "cmbDateClient2"
        Me.cmbDateClient2.Size = New System.Drawing.Size(112, 20)
        Me.cmbDateClient2.TabIndex = 3
        Me.cmbDateClient2.Value = New Date(2004, 5, 3, 0, 0, 0, 0)
        '
        'cmbDateClient1
        '
        Me.cmbDateClient1.CustomFormat = ""
        Me.cmbDateClient1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cmbDateClient1.Location = New System.Drawing.Point(160, 12)
        Me.cmbDateClient1.Name = "cmbDateClient1"
        Me.cmbDateClient1.Size = New System.Drawing.Size(112, 20)
        Me.cmbDateClient1.TabIndex = 2
        Me.cmbDateClient1.Value = New Date(2004, 5, 1, 0, 0, 0, 0)
        '
        'OptFromDateCL
        '
        Me.OptFromDateCL.Location = New System.Drawing.Point(112, 15)
        Me.OptFromDateCL.Name = "OptFromDateCL"
        Me.OptFromDateCL.Size = New System.Drawing.Size(50, 16)
        Me.OptFromDateCL.TabIndex = 1
        Me.OptFromDateCL.Text = "From"
        '
        'OptAllDateCL
        '
        Me.OptAllDateCL.Checked = True
        Me.OptAllDateCL.Location = New System.Drawing.Point(77, 15)
        Me.OptAllDateCL.Name = "OptAllDateCL"
        Me.OptAllDateCL.Size = New System.Drawing.Size(40, 16)
        Me.OptAllDateCL.TabIndex = 0
        Me.OptAllDateCL.TabStop = True
        Me.OptAllDateCL.Text = "All"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 24)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Client Since"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frcl3
        '
        Me.Frcl3.BackColor = System.Drawing.Color.Transparent
        Me.Frcl3.Controls.Add(Me.Label17)
        Me.Frcl3.Controls.Add(Me.cmbstatecl2)
        Me.Frcl3.Controls.Add(Me.cmbstatecl1)
        Me.Frcl3.Controls.Add(Me.OptFromStateCL)
        Me.Frcl3.Controls.Add(Me.OptAllStateCL)
        Me.Frcl3.Controls.Add(Me.Label8)
        Me.Frcl3.Location = New System.Drawing.Point(3, 160)
        Me.Frcl3.Name = "Frcl3"
        Me.Frcl3.Size = New System.Drawing.Size(414, 40)
        Me.Frcl3.TabIndex = 7
        Me.Frcl3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frcl3, "This panel allows to limit the records to a certain State range.")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(272, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(24, 16)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "To"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbstatecl2
        '
        Appearance12.BackColor = System.Drawing.Color.White
        Me.cmbstatecl2.Appearance = Appearance12
        Me.cmbstatecl2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbstatecl2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbstatecl2.Location = New System.Drawing.Point(296, 12)
        Me.cmbstatecl2.Name = "cmbstatecl2"
        Me.cmbstatecl2.Size = New System.Drawing.Size(112, 20)
        Me.cmbstatecl2.TabIndex = 3
        Me.cmbstatecl2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbstatecl1
        '
        Appearance16.BackColor = System.Drawing.Color.White
        Me.cmbstatecl1.Appearance = Appearance16
        Me.cmbstatecl1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbstatecl1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbstatecl1.Location = New System.Drawing.Point(160, 12)
        Me.cmbstatecl1.Name = "cmbstatecl1"
        Me.cmbstatecl1.Size = New System.Drawing.Size(112, 20)
        Me.cmbstatecl1.TabIndex = 2
        Me.cmbstatecl1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromStateCL
        '
        Me.OptFromStateCL.Location = New System.Drawing.Point(112, 14)
        Me.OptFromStateCL.Name = "OptFromStateCL"
        Me.OptFromStateCL.Size = New System.Drawing.Size(50, 16)
        Me.OptFromStateCL.TabIndex = 1
        Me.OptFromStateCL.Text = "From"
        '
        'OptAllStateCL
        '
        Me.OptAllStateCL.Checked = True
        Me.OptAllStateCL.Location = New System.Drawing.Point(77, 14)
        Me.OptAllStateCL.Name = "OptAllStateCL"
        Me.OptAllStateCL.Size = New System.Drawing.Size(40, 16)
        Me.OptAllStateCL.TabIndex = 0
        Me.OptAllStateCL.TabStop = True
        Me.OptAllStateCL.Text = "All"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "State"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frcl1
        '
        Me.Frcl1.BackColor = System.Drawing.Color.Transparent
        Me.Frcl1.Controls.Add(Me.Label9)
        Me.Frcl1.Controls.Add(Me.cmbclient2)
        Me.Frcl1.Controls.Add(Me.cmbclient1)
        Me.Frcl1.Controls.Add(Me.OptFromClient)
        Me.Frcl1.Controls.Add(Me.OptAllClient)
        Me.Frcl1.Controls.Add(Me.Label7)
        Me.Frcl1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frcl1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Frcl1.Location = New System.Drawing.Point(3, 72)
        Me.Frcl1.Name = "Frcl1"
        Me.Frcl1.Size = New System.Drawing.Size(414, 48)
        Me.Frcl1.TabIndex = 5
        Me.Frcl1.TabStop = False
        Me.Frcl1.Text = "Filters"
        Me.ToolTip1.SetToolTip(Me.Frcl1, "This panel allows to limit the records to a certain ClientID range.")
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(272, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "To"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbclient2
        '
        Appearance13.BackColor = System.Drawing.Color.White
        Me.cmbclient2.Appearance = Appearance13
        Me.cmbclient2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbclient2, "MnuOther")
        Me.cmbclient2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbclient2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbclient2.Location = New System.Drawing.Point(296, 18)
        Me.cmbclient2.Name = "cmbclient2"
        Me.cmbclient2.Size = New System.Drawing.Size(112, 20)
        Me.cmbclient2.TabIndex = 3
        Me.cmbclient2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbclient1
        '
        Appearance17.BackColor = System.Drawing.Color.White
        Me.cmbclient1.Appearance = Appearance17
        Me.cmbclient1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbclient1, "MnuOther")
        Me.cmbclient1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbclient1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbclient1.Location = New System.Drawing.Point(160, 18)
        Me.cmbclient1.Name = "cmbclient1"
        Me.cmbclient1.Size = New System.Drawing.Size(112, 20)
        Me.cmbclient1.TabIndex = 2
        Me.cmbclient1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromClient
        '
        Me.OptFromClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptFromClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptFromClient.Location = New System.Drawing.Point(112, 21)
        Me.OptFromClient.Name = "OptFromClient"
        Me.OptFromClient.Size = New System.Drawing.Size(50, 16)
        Me.OptFromClient.TabIndex = 1
        Me.OptFromClient.Text = "From"
        '
        'OptAllClient
        '
        Me.OptAllClient.Checked = True
        Me.OptAllClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptAllClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptAllClient.Location = New System.Drawing.Point(77, 21)
        Me.OptAllClient.Name = "OptAllClient"
        Me.OptAllClient.Size = New System.Drawing.Size(40, 16)
        Me.OptAllClient.TabIndex = 0
        Me.OptAllClient.TabStop = True
        Me.OptAllClient.Text = "All"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(6, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Client ID"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkClient
        '
        Me.ChkClient.BackColor = System.Drawing.Color.Transparent
        Me.ChkClient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ChkClient.Location = New System.Drawing.Point(24, 8)
        Me.ChkClient.Name = "ChkClient"
        Me.ChkClient.Size = New System.Drawing.Size(168, 18)
        Me.ChkClient.TabIndex = 0
        Me.ChkClient.Text = "Do not send Client &List"
        Me.ChkClient.UseVisualStyleBackColor = False
        '
        'lblClient
        '
        Me.lblClient.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblClient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClient.ForeColor = System.Drawing.Color.Black
        Me.lblClient.Location = New System.Drawing.Point(240, 16)
        Me.lblClient.Name = "lblClient"
        Me.lblClient.Size = New System.Drawing.Size(170, 20)
        Me.lblClient.TabIndex = 1
        Me.lblClient.Text = " Selected Records ="
        Me.lblClient.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkClientAddress
        '
        Me.ChkClientAddress.BackColor = System.Drawing.Color.Transparent
        Me.ChkClientAddress.Location = New System.Drawing.Point(24, 25)
        Me.ChkClientAddress.Name = "ChkClientAddress"
        Me.ChkClientAddress.Size = New System.Drawing.Size(216, 18)
        Me.ChkClientAddress.TabIndex = 1
        Me.ChkClientAddress.Text = "Include Client Address Info"
        Me.ChkClientAddress.UseVisualStyleBackColor = False
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.chkMemoAC)
        Me.UltraTabPageControl6.Controls.Add(Me.Label39)
        Me.UltraTabPageControl6.Controls.Add(Me.txtCurMulAct)
        Me.UltraTabPageControl6.Controls.Add(Me.FrAC1)
        Me.UltraTabPageControl6.Controls.Add(Me.FrAC2)
        Me.UltraTabPageControl6.Controls.Add(Me.GroupBox3)
        Me.UltraTabPageControl6.Controls.Add(Me.FrAC3)
        Me.UltraTabPageControl6.Controls.Add(Me.ChkActivity)
        Me.UltraTabPageControl6.Controls.Add(Me.LblActivity)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(426, 245)
        '
        'chkMemoAC
        '
        Me.chkMemoAC.BackColor = System.Drawing.Color.Transparent
        Me.chkMemoAC.Location = New System.Drawing.Point(16, 24)
        Me.chkMemoAC.Name = "chkMemoAC"
        Me.chkMemoAC.Size = New System.Drawing.Size(126, 18)
        Me.chkMemoAC.TabIndex = 21
        Me.chkMemoAC.Text = "Do not send Memo"
        Me.chkMemoAC.UseVisualStyleBackColor = False
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Location = New System.Drawing.Point(16, 218)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(125, 16)
        Me.Label39.TabIndex = 20
        Me.Label39.Text = "Currency Multiplier"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCurMulAct
        '
        Me.txtCurMulAct.Location = New System.Drawing.Point(147, 216)
        Me.txtCurMulAct.MaxLength = 6
        Me.txtCurMulAct.Name = "txtCurMulAct"
        Me.txtCurMulAct.Size = New System.Drawing.Size(112, 20)
        Me.txtCurMulAct.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.txtCurMulAct, "Enter the Currency Multiplier value")
        '
        'FrAC1
        '
        Me.FrAC1.BackColor = System.Drawing.Color.Transparent
        Me.FrAC1.Controls.Add(Me.Label32)
        Me.FrAC1.Controls.Add(Me.Label23)
        Me.FrAC1.Controls.Add(Me.cmbActivity2)
        Me.FrAC1.Controls.Add(Me.cmbActivity1)
        Me.FrAC1.Controls.Add(Me.OptFromActivity)
        Me.FrAC1.Controls.Add(Me.OptAllActivity)
        Me.FrAC1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrAC1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.FrAC1.Location = New System.Drawing.Point(3, 89)
        Me.FrAC1.Name = "FrAC1"
        Me.FrAC1.Size = New System.Drawing.Size(414, 40)
        Me.FrAC1.TabIndex = 7
        Me.FrAC1.TabStop = False
        Me.FrAC1.Text = "Filters"
        Me.ToolTip1.SetToolTip(Me.FrAC1, "This panel allows to limit the records to a certain Activity range.")
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(8, 14)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(48, 16)
        Me.Label32.TabIndex = 7
        Me.Label32.Text = "Act ID"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(260, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(24, 16)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "To"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbActivity2
        '
        Appearance6.BackColor = System.Drawing.Color.White
        Me.cmbActivity2.Appearance = Appearance6
        Me.cmbActivity2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbActivity2, "MnuOther")
        Me.cmbActivity2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbActivity2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbActivity2.Location = New System.Drawing.Point(288, 11)
        Me.cmbActivity2.Name = "cmbActivity2"
        Me.cmbActivity2.Size = New System.Drawing.Size(112, 20)
        Me.cmbActivity2.TabIndex = 4
        Me.cmbActivity2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbActivity1
        '
        Appearance7.BackColor = System.Drawing.Color.White
        Me.cmbActivity1.Appearance = Appearance7
        Me.cmbActivity1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbActivity1, "MnuOther")
        Me.cmbActivity1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbActivity1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbActivity1.Location = New System.Drawing.Point(144, 11)
        Me.cmbActivity1.Name = "cmbActivity1"
        Me.cmbActivity1.Size = New System.Drawing.Size(112, 20)
        Me.cmbActivity1.TabIndex = 3
        Me.cmbActivity1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromActivity
        '
        Me.OptFromActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptFromActivity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptFromActivity.Location = New System.Drawing.Point(96, 14)
        Me.OptFromActivity.Name = "OptFromActivity"
        Me.OptFromActivity.Size = New System.Drawing.Size(54, 16)
        Me.OptFromActivity.TabIndex = 2
        Me.OptFromActivity.Text = "From"
        '
        'OptAllActivity
        '
        Me.OptAllActivity.Checked = True
        Me.OptAllActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptAllActivity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptAllActivity.Location = New System.Drawing.Point(56, 14)
        Me.OptAllActivity.Name = "OptAllActivity"
        Me.OptAllActivity.Size = New System.Drawing.Size(40, 16)
        Me.OptAllActivity.TabIndex = 1
        Me.OptAllActivity.TabStop = True
        Me.OptAllActivity.Text = "All"
        '
        'FrAC2
        '
        Me.FrAC2.BackColor = System.Drawing.Color.Transparent
        Me.FrAC2.Controls.Add(Me.OptActivityB)
        Me.FrAC2.Controls.Add(Me.OptActivityNB)
        Me.FrAC2.Controls.Add(Me.OptActivityBoth)
        Me.FrAC2.Location = New System.Drawing.Point(3, 128)
        Me.FrAC2.Name = "FrAC2"
        Me.FrAC2.Size = New System.Drawing.Size(414, 40)
        Me.FrAC2.TabIndex = 8
        Me.FrAC2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.FrAC2, "Allows you to filter the record selection ")
        '
        'OptActivityB
        '
        Me.OptActivityB.Location = New System.Drawing.Point(56, 16)
        Me.OptActivityB.Name = "OptActivityB"
        Me.OptActivityB.Size = New System.Drawing.Size(72, 16)
        Me.OptActivityB.TabIndex = 0
        Me.OptActivityB.Text = "Billable"
        '
        'OptActivityNB
        '
        Me.OptActivityNB.Location = New System.Drawing.Point(144, 16)
        Me.OptActivityNB.Name = "OptActivityNB"
        Me.OptActivityNB.Size = New System.Drawing.Size(104, 16)
        Me.OptActivityNB.TabIndex = 1
        Me.OptActivityNB.Text = "Non-Billable"
        '
        'OptActivityBoth
        '
        Me.OptActivityBoth.Checked = True
        Me.OptActivityBoth.Location = New System.Drawing.Point(264, 16)
        Me.OptActivityBoth.Name = "OptActivityBoth"
        Me.OptActivityBoth.Size = New System.Drawing.Size(104, 16)
        Me.OptActivityBoth.TabIndex = 2
        Me.OptActivityBoth.TabStop = True
        Me.OptActivityBoth.Text = "Both"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.optActiivtyGrp)
        Me.GroupBox3.Controls.Add(Me.optActiivty)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox3.Location = New System.Drawing.Point(3, 40)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(414, 48)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Show"
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "Allows you to filter the record selection")
        '
        'optActiivtyGrp
        '
        Me.optActiivtyGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optActiivtyGrp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optActiivtyGrp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optActiivtyGrp.Location = New System.Drawing.Point(176, 16)
        Me.optActiivtyGrp.Name = "optActiivtyGrp"
        Me.optActiivtyGrp.Size = New System.Drawing.Size(128, 24)
        Me.optActiivtyGrp.TabIndex = 3
        Me.optActiivtyGrp.Text = "Activity Group"
        '
        'optActiivty
        '
        Me.optActiivty.Checked = True
        Me.optActiivty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optActiivty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optActiivty.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optActiivty.Location = New System.Drawing.Point(57, 16)
        Me.optActiivty.Name = "optActiivty"
        Me.optActiivty.Size = New System.Drawing.Size(88, 24)
        Me.optActiivty.TabIndex = 0
        Me.optActiivty.TabStop = True
        Me.optActiivty.Text = "Activity"
        '
        'FrAC3
        '
        Me.FrAC3.BackColor = System.Drawing.Color.Transparent
        Me.FrAC3.Controls.Add(Me.Label33)
        Me.FrAC3.Controls.Add(Me.Label1)
        Me.FrAC3.Controls.Add(Me.cmbActivityGrp2)
        Me.FrAC3.Controls.Add(Me.cmbActivityGrp1)
        Me.FrAC3.Controls.Add(Me.OptFromActivityGrp)
        Me.FrAC3.Controls.Add(Me.OptAllActivityGrp)
        Me.FrAC3.Location = New System.Drawing.Point(3, 168)
        Me.FrAC3.Name = "FrAC3"
        Me.FrAC3.Size = New System.Drawing.Size(414, 40)
        Me.FrAC3.TabIndex = 9
        Me.FrAC3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.FrAC3, "This panel allows to limit the records to a certain Activity range.")
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(8, 14)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(48, 16)
        Me.Label33.TabIndex = 8
        Me.Label33.Text = "Act Grp"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(260, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "To"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbActivityGrp2
        '
        Appearance8.BackColor = System.Drawing.Color.White
        Me.cmbActivityGrp2.Appearance = Appearance8
        Me.cmbActivityGrp2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbActivityGrp2, "MnuOther")
        Me.cmbActivityGrp2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbActivityGrp2.Location = New System.Drawing.Point(288, 11)
        Me.cmbActivityGrp2.Name = "cmbActivityGrp2"
        Me.cmbActivityGrp2.Size = New System.Drawing.Size(112, 20)
        Me.cmbActivityGrp2.TabIndex = 4
        Me.cmbActivityGrp2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbActivityGrp1
        '
        Appearance9.BackColor = System.Drawing.Color.White
        Me.cmbActivityGrp1.Appearance = Appearance9
        Me.cmbActivityGrp1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbActivityGrp1, "MnuOther")
        Me.cmbActivityGrp1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbActivityGrp1.Location = New System.Drawing.Point(144, 11)
        Me.cmbActivityGrp1.Name = "cmbActivityGrp1"
        Me.cmbActivityGrp1.Size = New System.Drawing.Size(112, 20)
        Me.cmbActivityGrp1.TabIndex = 3
        Me.cmbActivityGrp1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromActivityGrp
        '
        Me.OptFromActivityGrp.Location = New System.Drawing.Point(96, 14)
        Me.OptFromActivityGrp.Name = "OptFromActivityGrp"
        Me.OptFromActivityGrp.Size = New System.Drawing.Size(54, 16)
        Me.OptFromActivityGrp.TabIndex = 2
        Me.OptFromActivityGrp.Text = "From"
        '
        'OptAllActivityGrp
        '
        Me.OptAllActivityGrp.Checked = True
        Me.OptAllActivityGrp.Location = New System.Drawing.Point(56, 14)
        Me.OptAllActivityGrp.Name = "OptAllActivityGrp"
        Me.OptAllActivityGrp.Size = New System.Drawing.Size(40, 16)
        Me.OptAllActivityGrp.TabIndex = 1
        Me.OptAllActivityGrp.TabStop = True
        Me.OptAllActivityGrp.Text = "All"
        '
        'ChkActivity
        '
        Me.ChkActivity.BackColor = System.Drawing.Color.Transparent
        Me.ChkActivity.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ChkActivity.Location = New System.Drawing.Point(16, 6)
        Me.ChkActivity.Name = "ChkActivity"
        Me.ChkActivity.Size = New System.Drawing.Size(176, 18)
        Me.ChkActivity.TabIndex = 3
        Me.ChkActivity.Text = "Do not send Activity Co&des"
        Me.ChkActivity.UseVisualStyleBackColor = False
        '
        'LblActivity
        '
        Me.LblActivity.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.LblActivity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblActivity.ForeColor = System.Drawing.Color.Black
        Me.LblActivity.Location = New System.Drawing.Point(240, 16)
        Me.LblActivity.Name = "LblActivity"
        Me.LblActivity.Size = New System.Drawing.Size(170, 20)
        Me.LblActivity.TabIndex = 2
        Me.LblActivity.Text = " Selected Records ="
        Me.LblActivity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.chkMemoEC)
        Me.UltraTabPageControl2.Controls.Add(Me.Label40)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCurMulExp)
        Me.UltraTabPageControl2.Controls.Add(Me.FrEC3)
        Me.UltraTabPageControl2.Controls.Add(Me.GroupBox2)
        Me.UltraTabPageControl2.Controls.Add(Me.FrEC2)
        Me.UltraTabPageControl2.Controls.Add(Me.FrEC1)
        Me.UltraTabPageControl2.Controls.Add(Me.ChkExpense)
        Me.UltraTabPageControl2.Controls.Add(Me.LblExpense)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(426, 245)
        '
        'chkMemoEC
        '
        Me.chkMemoEC.BackColor = System.Drawing.Color.Transparent
        Me.chkMemoEC.Location = New System.Drawing.Point(16, 24)
        Me.chkMemoEC.Name = "chkMemoEC"
        Me.chkMemoEC.Size = New System.Drawing.Size(126, 18)
        Me.chkMemoEC.TabIndex = 23
        Me.chkMemoEC.Text = "Do not send Memo"
        Me.chkMemoEC.UseVisualStyleBackColor = False
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Location = New System.Drawing.Point(14, 220)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(127, 16)
        Me.Label40.TabIndex = 22
        Me.Label40.Text = "Currency Multiplier"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCurMulExp
        '
        Me.txtCurMulExp.Location = New System.Drawing.Point(147, 216)
        Me.txtCurMulExp.MaxLength = 6
        Me.txtCurMulExp.Name = "txtCurMulExp"
        Me.txtCurMulExp.Size = New System.Drawing.Size(112, 20)
        Me.txtCurMulExp.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.txtCurMulExp, "Enter the Currency Multiplier value")
        '
        'FrEC3
        '
        Me.FrEC3.BackColor = System.Drawing.Color.Transparent
        Me.FrEC3.Controls.Add(Me.Label36)
        Me.FrEC3.Controls.Add(Me.Label37)
        Me.FrEC3.Controls.Add(Me.cmbexpenseGrp2)
        Me.FrEC3.Controls.Add(Me.cmbexpenseGrp1)
        Me.FrEC3.Controls.Add(Me.OptFromExpenseGrp)
        Me.FrEC3.Controls.Add(Me.OptAllExpenseGrp)
        Me.FrEC3.Location = New System.Drawing.Point(3, 169)
        Me.FrEC3.Name = "FrEC3"
        Me.FrEC3.Size = New System.Drawing.Size(414, 40)
        Me.FrEC3.TabIndex = 14
        Me.FrEC3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.FrEC3, "This panel allows to limit the records to a certain Activity range.")
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(8, 14)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(48, 16)
        Me.Label36.TabIndex = 8
        Me.Label36.Text = "Exp Grp"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(256, 16)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(32, 16)
        Me.Label37.TabIndex = 6
        Me.Label37.Text = "To"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbexpenseGrp2
        '
        Appearance18.BackColor = System.Drawing.Color.White
        Me.cmbexpenseGrp2.Appearance = Appearance18
        Me.cmbexpenseGrp2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbexpenseGrp2, "MnuOther")
        Me.cmbexpenseGrp2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbexpenseGrp2.Location = New System.Drawing.Point(288, 12)
        Me.cmbexpenseGrp2.Name = "cmbexpenseGrp2"
        Me.cmbexpenseGrp2.Size = New System.Drawing.Size(112, 20)
        Me.cmbexpenseGrp2.TabIndex = 4
        Me.cmbexpenseGrp2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbexpenseGrp1
        '
        Appearance19.BackColor = System.Drawing.Color.White
        Me.cmbexpenseGrp1.Appearance = Appearance19
        Me.cmbexpenseGrp1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbexpenseGrp1, "MnuOther")
        Me.cmbexpenseGrp1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbexpenseGrp1.Location = New System.Drawing.Point(144, 12)
        Me.cmbexpenseGrp1.Name = "cmbexpenseGrp1"
        Me.cmbexpenseGrp1.Size = New System.Drawing.Size(112, 20)
        Me.cmbexpenseGrp1.TabIndex = 3
        Me.cmbexpenseGrp1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromExpenseGrp
        '
        Me.OptFromExpenseGrp.Location = New System.Drawing.Point(96, 16)
        Me.OptFromExpenseGrp.Name = "OptFromExpenseGrp"
        Me.OptFromExpenseGrp.Size = New System.Drawing.Size(54, 16)
        Me.OptFromExpenseGrp.TabIndex = 2
        Me.OptFromExpenseGrp.Text = "From"
        '
        'OptAllExpenseGrp
        '
        Me.OptAllExpenseGrp.Checked = True
        Me.OptAllExpenseGrp.Location = New System.Drawing.Point(56, 16)
        Me.OptAllExpenseGrp.Name = "OptAllExpenseGrp"
        Me.OptAllExpenseGrp.Size = New System.Drawing.Size(40, 16)
        Me.OptAllExpenseGrp.TabIndex = 1
        Me.OptAllExpenseGrp.TabStop = True
        Me.OptAllExpenseGrp.Text = "All"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.optExpenseGrp)
        Me.GroupBox2.Controls.Add(Me.optExpense)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox2.Location = New System.Drawing.Point(3, 40)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(414, 48)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Show"
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "Allows you to filter the record selection")
        '
        'optExpenseGrp
        '
        Me.optExpenseGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optExpenseGrp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optExpenseGrp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optExpenseGrp.Location = New System.Drawing.Point(184, 16)
        Me.optExpenseGrp.Name = "optExpenseGrp"
        Me.optExpenseGrp.Size = New System.Drawing.Size(136, 24)
        Me.optExpenseGrp.TabIndex = 3
        Me.optExpenseGrp.Text = "Expense Group"
        '
        'optExpense
        '
        Me.optExpense.Checked = True
        Me.optExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optExpense.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optExpense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optExpense.Location = New System.Drawing.Point(56, 16)
        Me.optExpense.Name = "optExpense"
        Me.optExpense.Size = New System.Drawing.Size(96, 24)
        Me.optExpense.TabIndex = 0
        Me.optExpense.TabStop = True
        Me.optExpense.Text = "Expense"
        '
        'FrEC2
        '
        Me.FrEC2.BackColor = System.Drawing.Color.Transparent
        Me.FrEC2.Controls.Add(Me.OptExpenseB)
        Me.FrEC2.Controls.Add(Me.OptExpenseNB)
        Me.FrEC2.Controls.Add(Me.OptExpenseBoth)
        Me.FrEC2.Location = New System.Drawing.Point(3, 128)
        Me.FrEC2.Name = "FrEC2"
        Me.FrEC2.Size = New System.Drawing.Size(414, 40)
        Me.FrEC2.TabIndex = 12
        Me.FrEC2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.FrEC2, "Allows you to filter the record selection")
        '
        'OptExpenseB
        '
        Me.OptExpenseB.Location = New System.Drawing.Point(56, 16)
        Me.OptExpenseB.Name = "OptExpenseB"
        Me.OptExpenseB.Size = New System.Drawing.Size(88, 16)
        Me.OptExpenseB.TabIndex = 0
        Me.OptExpenseB.Text = "Billable"
        '
        'OptExpenseNB
        '
        Me.OptExpenseNB.Location = New System.Drawing.Point(144, 16)
        Me.OptExpenseNB.Name = "OptExpenseNB"
        Me.OptExpenseNB.Size = New System.Drawing.Size(104, 16)
        Me.OptExpenseNB.TabIndex = 1
        Me.OptExpenseNB.Text = "Non-Billable"
        '
        'OptExpenseBoth
        '
        Me.OptExpenseBoth.Checked = True
        Me.OptExpenseBoth.Location = New System.Drawing.Point(264, 16)
        Me.OptExpenseBoth.Name = "OptExpenseBoth"
        Me.OptExpenseBoth.Size = New System.Drawing.Size(96, 16)
        Me.OptExpenseBoth.TabIndex = 2
        Me.OptExpenseBoth.TabStop = True
        Me.OptExpenseBoth.Text = "Both"
        '
        'FrEC1
        '
        Me.FrEC1.BackColor = System.Drawing.Color.Transparent
        Me.FrEC1.Controls.Add(Me.Label38)
        Me.FrEC1.Controls.Add(Me.Label24)
        Me.FrEC1.Controls.Add(Me.cmbexpense2)
        Me.FrEC1.Controls.Add(Me.cmbexpense1)
        Me.FrEC1.Controls.Add(Me.OptFromExpense)
        Me.FrEC1.Controls.Add(Me.OptAllExpense)
        Me.FrEC1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrEC1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.FrEC1.Location = New System.Drawing.Point(3, 88)
        Me.FrEC1.Name = "FrEC1"
        Me.FrEC1.Size = New System.Drawing.Size(414, 40)
        Me.FrEC1.TabIndex = 11
        Me.FrEC1.TabStop = False
        Me.FrEC1.Text = "Filters"
        Me.ToolTip1.SetToolTip(Me.FrEC1, "This panel allows to limit the records to a certain Expense range.")
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(8, 16)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(48, 14)
        Me.Label38.TabIndex = 8
        Me.Label38.Text = "Exp ID"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(256, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(32, 16)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "To"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbexpense2
        '
        Appearance20.BackColor = System.Drawing.Color.White
        Me.cmbexpense2.Appearance = Appearance20
        Me.cmbexpense2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbexpense2, "MnuOther")
        Me.cmbexpense2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbexpense2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbexpense2.Location = New System.Drawing.Point(288, 12)
        Me.cmbexpense2.Name = "cmbexpense2"
        Me.cmbexpense2.Size = New System.Drawing.Size(112, 20)
        Me.cmbexpense2.TabIndex = 4
        Me.cmbexpense2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbexpense1
        '
        Appearance21.BackColor = System.Drawing.Color.White
        Me.cmbexpense1.Appearance = Appearance21
        Me.cmbexpense1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbexpense1, "MnuOther")
        Me.cmbexpense1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbexpense1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbexpense1.Location = New System.Drawing.Point(144, 12)
        Me.cmbexpense1.Name = "cmbexpense1"
        Me.cmbexpense1.Size = New System.Drawing.Size(112, 20)
        Me.cmbexpense1.TabIndex = 3
        Me.cmbexpense1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromExpense
        '
        Me.OptFromExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptFromExpense.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptFromExpense.Location = New System.Drawing.Point(96, 16)
        Me.OptFromExpense.Name = "OptFromExpense"
        Me.OptFromExpense.Size = New System.Drawing.Size(54, 16)
        Me.OptFromExpense.TabIndex = 2
        Me.OptFromExpense.Text = "From"
        '
        'OptAllExpense
        '
        Me.OptAllExpense.Checked = True
        Me.OptAllExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptAllExpense.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptAllExpense.Location = New System.Drawing.Point(56, 16)
        Me.OptAllExpense.Name = "OptAllExpense"
        Me.OptAllExpense.Size = New System.Drawing.Size(40, 16)
        Me.OptAllExpense.TabIndex = 1
        Me.OptAllExpense.TabStop = True
        Me.OptAllExpense.Text = "All"
        '
        'ChkExpense
        '
        Me.ChkExpense.BackColor = System.Drawing.Color.Transparent
        Me.ChkExpense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ChkExpense.Location = New System.Drawing.Point(16, 6)
        Me.ChkExpense.Name = "ChkExpense"
        Me.ChkExpense.Size = New System.Drawing.Size(186, 18)
        Me.ChkExpense.TabIndex = 10
        Me.ChkExpense.Text = "Do not send Expense Co&des"
        Me.ChkExpense.UseVisualStyleBackColor = False
        '
        'LblExpense
        '
        Me.LblExpense.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.LblExpense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblExpense.ForeColor = System.Drawing.Color.Black
        Me.LblExpense.Location = New System.Drawing.Point(240, 16)
        Me.LblExpense.Name = "LblExpense"
        Me.LblExpense.Size = New System.Drawing.Size(170, 20)
        Me.LblExpense.TabIndex = 9
        Me.LblExpense.Text = " Selected Records ="
        Me.LblExpense.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.chkMemoPL)
        Me.UltraTabPageControl4.Controls.Add(Me.GroupBox4)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr6)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr7)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr5)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr4)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr3)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr2)
        Me.UltraTabPageControl4.Controls.Add(Me.Frpr1)
        Me.UltraTabPageControl4.Controls.Add(Me.LblProject)
        Me.UltraTabPageControl4.Controls.Add(Me.ChkProject)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(426, 245)
        '
        'chkMemoPL
        '
        Me.chkMemoPL.BackColor = System.Drawing.Color.Transparent
        Me.chkMemoPL.Location = New System.Drawing.Point(16, 17)
        Me.chkMemoPL.Name = "chkMemoPL"
        Me.chkMemoPL.Size = New System.Drawing.Size(126, 18)
        Me.chkMemoPL.TabIndex = 16
        Me.chkMemoPL.Text = "Do not send Memo"
        Me.chkMemoPL.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.txtCurMulProj)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox4.Location = New System.Drawing.Point(112, 199)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(80, 38)
        Me.GroupBox4.TabIndex = 13
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Cur Mult."
        Me.ToolTip1.SetToolTip(Me.GroupBox4, "Currency Multiplier")
        '
        'txtCurMulProj
        '
        Me.txtCurMulProj.Location = New System.Drawing.Point(8, 14)
        Me.txtCurMulProj.MaxLength = 6
        Me.txtCurMulProj.Name = "txtCurMulProj"
        Me.txtCurMulProj.Size = New System.Drawing.Size(62, 20)
        Me.txtCurMulProj.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.txtCurMulProj, "Enter the Currency Multiplier value")
        '
        'Frpr6
        '
        Me.Frpr6.BackColor = System.Drawing.Color.Transparent
        Me.Frpr6.Controls.Add(Me.CmbStatusPR)
        Me.Frpr6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frpr6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Frpr6.Location = New System.Drawing.Point(3, 199)
        Me.Frpr6.Name = "Frpr6"
        Me.Frpr6.Size = New System.Drawing.Size(101, 38)
        Me.Frpr6.TabIndex = 12
        Me.Frpr6.TabStop = False
        Me.Frpr6.Text = "Status"
        Me.ToolTip1.SetToolTip(Me.Frpr6, "Status")
        '
        'CmbStatusPR
        '
        Me.CmbStatusPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbStatusPR.Items.AddRange(New Object() {"All", "Active", "Cancelled", "Completed", "Hold", "Inactive", "Main"})
        Me.CmbStatusPR.Location = New System.Drawing.Point(9, 14)
        Me.CmbStatusPR.Name = "CmbStatusPR"
        Me.CmbStatusPR.Size = New System.Drawing.Size(84, 21)
        Me.CmbStatusPR.TabIndex = 1
        Me.CmbStatusPR.Text = "All"
        Me.ToolTip1.SetToolTip(Me.CmbStatusPR, "Select the Status of the Project")
        '
        'Frpr7
        '
        Me.Frpr7.BackColor = System.Drawing.Color.Transparent
        Me.Frpr7.Controls.Add(Me.ChkBPR)
        Me.Frpr7.Controls.Add(Me.ChkESPR)
        Me.Frpr7.Controls.Add(Me.ChkFSPR)
        Me.Frpr7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frpr7.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Frpr7.Location = New System.Drawing.Point(200, 199)
        Me.Frpr7.Name = "Frpr7"
        Me.Frpr7.Size = New System.Drawing.Size(216, 38)
        Me.Frpr7.TabIndex = 14
        Me.Frpr7.TabStop = False
        Me.Frpr7.Text = "Include"
        '
        'ChkBPR
        '
        Me.ChkBPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkBPR.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkBPR.Location = New System.Drawing.Point(130, 14)
        Me.ChkBPR.Name = "ChkBPR"
        Me.ChkBPR.Size = New System.Drawing.Size(80, 18)
        Me.ChkBPR.TabIndex = 15
        Me.ChkBPR.Text = "&Budget"
        '
        'ChkESPR
        '
        Me.ChkESPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkESPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkESPR.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkESPR.Location = New System.Drawing.Point(74, 14)
        Me.ChkESPR.Name = "ChkESPR"
        Me.ChkESPR.Size = New System.Drawing.Size(56, 18)
        Me.ChkESPR.TabIndex = 14
        Me.ChkESPR.Text = "&EFS"
        '
        'ChkFSPR
        '
        Me.ChkFSPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkFSPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkFSPR.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkFSPR.Location = New System.Drawing.Point(16, 14)
        Me.ChkFSPR.Name = "ChkFSPR"
        Me.ChkFSPR.Size = New System.Drawing.Size(56, 18)
        Me.ChkFSPR.TabIndex = 13
        Me.ChkFSPR.Text = "S&FS"
        '
        'Frpr5
        '
        Me.Frpr5.BackColor = System.Drawing.Color.Transparent
        Me.Frpr5.Controls.Add(Me.Label22)
        Me.Frpr5.Controls.Add(Me.CmbDatePR2)
        Me.Frpr5.Controls.Add(Me.CmbDatePR1)
        Me.Frpr5.Controls.Add(Me.OptFromDatePR)
        Me.Frpr5.Controls.Add(Me.OptAllDatePR)
        Me.Frpr5.Controls.Add(Me.Label15)
        Me.Frpr5.Location = New System.Drawing.Point(3, 159)
        Me.Frpr5.Name = "Frpr5"
        Me.Frpr5.Size = New System.Drawing.Size(414, 40)
        Me.Frpr5.TabIndex = 11
        Me.Frpr5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frpr5, "This panel allows to limit the records to a certain Date range.")
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(272, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(24, 16)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "To"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmbDatePR2
        '
        Me.CmbDatePR2.CustomFormat = ""
        Me.CmbDatePR2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.CmbDatePR2.Location = New System.Drawing.Point(296, 12)
        Me.CmbDatePR2.Name = "CmbDatePR2"
        Me.CmbDatePR2.Size = New System.Drawing.Size(112, 20)
        Me.CmbDatePR2.TabIndex = 6
        Me.CmbDatePR2.Value = New Date(2004, 5, 3, 0, 0, 0, 0)
        '
        'CmbDatePR1
        '
        Me.CmbDatePR1.CustomFormat = ""
        Me.CmbDatePR1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.CmbDatePR1.Location = New System.Drawing.Point(160, 12)
        Me.CmbDatePR1.Name = "CmbDatePR1"
        Me.CmbDatePR1.Size = New System.Drawing.Size(112, 20)
        Me.CmbDatePR1.TabIndex = 5
        Me.CmbDatePR1.Value = New Date(2004, 5, 1, 0, 0, 0, 0)
        '
        'OptFromDatePR
        '
        Me.OptFromDatePR.Location = New System.Drawing.Point(112, 12)
        Me.OptFromDatePR.Name = "OptFromDatePR"
        Me.OptFromDatePR.Size = New System.Drawing.Size(56, 16)
        Me.OptFromDatePR.TabIndex = 2
        Me.OptFromDatePR.Text = "From"
        '
        'OptAllDatePR
        '
        Me.OptAllDatePR.Checked = True
        Me.OptAllDatePR.Location = New System.Drawing.Point(78, 12)
        Me.OptAllDatePR.Name = "OptAllDatePR"
        Me.OptAllDatePR.Size = New System.Drawing.Size(40, 16)
        Me.OptAllDatePR.TabIndex = 1
        Me.OptAllDatePR.TabStop = True
        Me.OptAllDatePR.Text = "All"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(2, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 19)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Start Date"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frpr4
        '
        Me.Frpr4.BackColor = System.Drawing.Color.Transparent
        Me.Frpr4.Controls.Add(Me.Label21)
        Me.Frpr4.Controls.Add(Me.cmbeid2)
        Me.Frpr4.Controls.Add(Me.cmbeid1)
        Me.Frpr4.Controls.Add(Me.OptFromEIDPR)
        Me.Frpr4.Controls.Add(Me.OptAllEIDPR)
        Me.Frpr4.Controls.Add(Me.Label14)
        Me.Frpr4.Location = New System.Drawing.Point(3, 128)
        Me.Frpr4.Name = "Frpr4"
        Me.Frpr4.Size = New System.Drawing.Size(414, 40)
        Me.Frpr4.TabIndex = 10
        Me.Frpr4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frpr4, "This panel allows to limit the records to a certain employee range.")
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(272, 12)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(24, 16)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "To"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbeid2
        '
        Appearance14.BackColor = System.Drawing.Color.White
        Me.cmbeid2.Appearance = Appearance14
        Me.cmbeid2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbeid2, "MnuOther")
        Me.cmbeid2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbeid2.Location = New System.Drawing.Point(296, 11)
        Me.cmbeid2.Name = "cmbeid2"
        Me.cmbeid2.Size = New System.Drawing.Size(112, 20)
        Me.cmbeid2.TabIndex = 4
        Me.cmbeid2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbeid1
        '
        Appearance10.BackColor = System.Drawing.Color.White
        Me.cmbeid1.Appearance = Appearance10
        Me.cmbeid1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbeid1, "MnuOther")
        Me.cmbeid1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbeid1.Location = New System.Drawing.Point(160, 11)
        Me.cmbeid1.Name = "cmbeid1"
        Me.cmbeid1.Size = New System.Drawing.Size(112, 20)
        Me.cmbeid1.TabIndex = 3
        Me.cmbeid1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromEIDPR
        '
        Me.OptFromEIDPR.Location = New System.Drawing.Point(112, 12)
        Me.OptFromEIDPR.Name = "OptFromEIDPR"
        Me.OptFromEIDPR.Size = New System.Drawing.Size(56, 16)
        Me.OptFromEIDPR.TabIndex = 2
        Me.OptFromEIDPR.Text = "From"
        '
        'OptAllEIDPR
        '
        Me.OptAllEIDPR.Checked = True
        Me.OptAllEIDPR.Location = New System.Drawing.Point(78, 12)
        Me.OptAllEIDPR.Name = "OptAllEIDPR"
        Me.OptAllEIDPR.Size = New System.Drawing.Size(40, 16)
        Me.OptAllEIDPR.TabIndex = 1
        Me.OptAllEIDPR.TabStop = True
        Me.OptAllEIDPR.Text = "All"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(2, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 19)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Employee"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frpr3
        '
        Me.Frpr3.BackColor = System.Drawing.Color.Transparent
        Me.Frpr3.Controls.Add(Me.Label20)
        Me.Frpr3.Controls.Add(Me.cmbcid2)
        Me.Frpr3.Controls.Add(Me.cmbcid1)
        Me.Frpr3.Controls.Add(Me.OptFromCIDPR)
        Me.Frpr3.Controls.Add(Me.OptAllCIDPR)
        Me.Frpr3.Controls.Add(Me.Label13)
        Me.Frpr3.Location = New System.Drawing.Point(3, 97)
        Me.Frpr3.Name = "Frpr3"
        Me.Frpr3.Size = New System.Drawing.Size(414, 37)
        Me.Frpr3.TabIndex = 9
        Me.Frpr3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frpr3, "This panel allows to limit the records to a certain client range.")
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(272, 12)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(24, 16)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "To"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbcid2
        '
        Appearance15.BackColor = System.Drawing.Color.White
        Me.cmbcid2.Appearance = Appearance15
        Me.cmbcid2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbcid2, "MnuOther")
        Me.cmbcid2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbcid2.Location = New System.Drawing.Point(296, 11)
        Me.cmbcid2.Name = "cmbcid2"
        Me.cmbcid2.Size = New System.Drawing.Size(112, 20)
        Me.cmbcid2.TabIndex = 4
        Me.cmbcid2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbcid1
        '
        Appearance22.BackColor = System.Drawing.Color.White
        Me.cmbcid1.Appearance = Appearance22
        Me.cmbcid1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbcid1, "MnuOther")
        Me.cmbcid1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbcid1.Location = New System.Drawing.Point(160, 11)
        Me.cmbcid1.Name = "cmbcid1"
        Me.cmbcid1.Size = New System.Drawing.Size(112, 20)
        Me.cmbcid1.TabIndex = 3
        Me.cmbcid1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromCIDPR
        '
        Me.OptFromCIDPR.Location = New System.Drawing.Point(112, 12)
        Me.OptFromCIDPR.Name = "OptFromCIDPR"
        Me.OptFromCIDPR.Size = New System.Drawing.Size(56, 16)
        Me.OptFromCIDPR.TabIndex = 2
        Me.OptFromCIDPR.Text = "From"
        '
        'OptAllCIDPR
        '
        Me.OptAllCIDPR.Checked = True
        Me.OptAllCIDPR.Location = New System.Drawing.Point(78, 12)
        Me.OptAllCIDPR.Name = "OptAllCIDPR"
        Me.OptAllCIDPR.Size = New System.Drawing.Size(40, 16)
        Me.OptAllCIDPR.TabIndex = 1
        Me.OptAllCIDPR.TabStop = True
        Me.OptAllCIDPR.Text = "All"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(2, 11)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 19)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Client ID"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frpr2
        '
        Me.Frpr2.BackColor = System.Drawing.Color.Transparent
        Me.Frpr2.Controls.Add(Me.Label19)
        Me.Frpr2.Controls.Add(Me.Label12)
        Me.Frpr2.Controls.Add(Me.cmbstate2)
        Me.Frpr2.Controls.Add(Me.cmbstate1)
        Me.Frpr2.Controls.Add(Me.OptFromSPR)
        Me.Frpr2.Controls.Add(Me.OptAllSPR)
        Me.Frpr2.Location = New System.Drawing.Point(3, 66)
        Me.Frpr2.Name = "Frpr2"
        Me.Frpr2.Size = New System.Drawing.Size(414, 37)
        Me.Frpr2.TabIndex = 8
        Me.Frpr2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Frpr2, "This panel allows to limit the records to a certain State range.")
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(272, 12)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(24, 16)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "To"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(2, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 19)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "State"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbstate2
        '
        Appearance23.BackColor = System.Drawing.Color.White
        Me.cmbstate2.Appearance = Appearance23
        Me.cmbstate2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbstate2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbstate2.Location = New System.Drawing.Point(296, 11)
        Me.cmbstate2.Name = "cmbstate2"
        Me.cmbstate2.Size = New System.Drawing.Size(112, 20)
        Me.cmbstate2.TabIndex = 4
        Me.cmbstate2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbstate1
        '
        Appearance24.BackColor = System.Drawing.Color.White
        Me.cmbstate1.Appearance = Appearance24
        Me.cmbstate1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbstate1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbstate1.Location = New System.Drawing.Point(160, 11)
        Me.cmbstate1.Name = "cmbstate1"
        Me.cmbstate1.Size = New System.Drawing.Size(112, 20)
        Me.cmbstate1.TabIndex = 3
        Me.cmbstate1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromSPR
        '
        Me.OptFromSPR.Location = New System.Drawing.Point(112, 12)
        Me.OptFromSPR.Name = "OptFromSPR"
        Me.OptFromSPR.Size = New System.Drawing.Size(56, 16)
        Me.OptFromSPR.TabIndex = 2
        Me.OptFromSPR.Text = "From"
        '
        'OptAllSPR
        '
        Me.OptAllSPR.Checked = True
        Me.OptAllSPR.Location = New System.Drawing.Point(78, 12)
        Me.OptAllSPR.Name = "OptAllSPR"
        Me.OptAllSPR.Size = New System.Drawing.Size(40, 16)
        Me.OptAllSPR.TabIndex = 1
        Me.OptAllSPR.TabStop = True
        Me.OptAllSPR.Text = "All"
        '
        'Frpr1
        '
        Me.Frpr1.BackColor = System.Drawing.Color.Transparent
        Me.Frpr1.Controls.Add(Me.Label18)
        Me.Frpr1.Controls.Add(Me.cmbproject2)
        Me.Frpr1.Controls.Add(Me.cmbproject1)
        Me.Frpr1.Controls.Add(Me.OptFromIDPR)
        Me.Frpr1.Controls.Add(Me.OptAllIDPR)
        Me.Frpr1.Controls.Add(Me.Label11)
        Me.Frpr1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frpr1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Frpr1.Location = New System.Drawing.Point(3, 35)
        Me.Frpr1.Name = "Frpr1"
        Me.Frpr1.Size = New System.Drawing.Size(414, 56)
        Me.Frpr1.TabIndex = 6
        Me.Frpr1.TabStop = False
        Me.Frpr1.Text = "Filters"
        Me.ToolTip1.SetToolTip(Me.Frpr1, "This panel allows to limit the records to a certain project range.")
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(272, 12)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 16)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "To"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbproject2
        '
        Appearance25.BackColor = System.Drawing.Color.White
        Me.cmbproject2.Appearance = Appearance25
        Me.cmbproject2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbproject2, "MnuOther")
        Me.cmbproject2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbproject2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbproject2.Location = New System.Drawing.Point(296, 11)
        Me.cmbproject2.Name = "cmbproject2"
        Me.cmbproject2.Size = New System.Drawing.Size(112, 20)
        Me.cmbproject2.TabIndex = 4
        Me.cmbproject2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbproject1
        '
        Appearance26.BackColor = System.Drawing.Color.White
        Me.cmbproject1.Appearance = Appearance26
        Me.cmbproject1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbproject1, "MnuOther")
        Me.cmbproject1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbproject1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbproject1.Location = New System.Drawing.Point(160, 11)
        Me.cmbproject1.Name = "cmbproject1"
        Me.cmbproject1.Size = New System.Drawing.Size(112, 20)
        Me.cmbproject1.TabIndex = 3
        Me.cmbproject1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromIDPR
        '
        Me.OptFromIDPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptFromIDPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptFromIDPR.Location = New System.Drawing.Point(112, 15)
        Me.OptFromIDPR.Name = "OptFromIDPR"
        Me.OptFromIDPR.Size = New System.Drawing.Size(56, 16)
        Me.OptFromIDPR.TabIndex = 2
        Me.OptFromIDPR.Text = "From"
        '
        'OptAllIDPR
        '
        Me.OptAllIDPR.Checked = True
        Me.OptAllIDPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptAllIDPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptAllIDPR.Location = New System.Drawing.Point(78, 15)
        Me.OptAllIDPR.Name = "OptAllIDPR"
        Me.OptAllIDPR.Size = New System.Drawing.Size(40, 16)
        Me.OptAllIDPR.TabIndex = 1
        Me.OptAllIDPR.TabStop = True
        Me.OptAllIDPR.Text = "All"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(2, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 17)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Project"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.UseCompatibleTextRendering = True
        '
        'LblProject
        '
        Me.LblProject.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.LblProject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblProject.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblProject.ForeColor = System.Drawing.Color.Black
        Me.LblProject.Location = New System.Drawing.Point(240, 4)
        Me.LblProject.Name = "LblProject"
        Me.LblProject.Size = New System.Drawing.Size(170, 20)
        Me.LblProject.TabIndex = 2
        Me.LblProject.Text = " Selected Records ="
        Me.LblProject.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkProject
        '
        Me.ChkProject.BackColor = System.Drawing.Color.Transparent
        Me.ChkProject.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ChkProject.Location = New System.Drawing.Point(16, 0)
        Me.ChkProject.Name = "ChkProject"
        Me.ChkProject.Size = New System.Drawing.Size(198, 18)
        Me.ChkProject.TabIndex = 0
        Me.ChkProject.Text = "Do not send Project L&ist"
        Me.ChkProject.UseVisualStyleBackColor = False
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.chkAllocateItems)
        Me.UltraTabPageControl5.Controls.Add(Me.FrPc2)
        Me.UltraTabPageControl5.Controls.Add(Me.FrPc1)
        Me.UltraTabPageControl5.Controls.Add(Me.lblProjctn)
        Me.UltraTabPageControl5.Controls.Add(Me.ChkProjCnt)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(426, 245)
        '
        'chkAllocateItems
        '
        Me.chkAllocateItems.AutoSize = True
        Me.chkAllocateItems.BackColor = System.Drawing.Color.Transparent
        Me.chkAllocateItems.Checked = True
        Me.chkAllocateItems.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAllocateItems.Location = New System.Drawing.Point(10, 215)
        Me.chkAllocateItems.Name = "chkAllocateItems"
        Me.chkAllocateItems.Size = New System.Drawing.Size(130, 17)
        Me.chkAllocateItems.TabIndex = 15
        Me.chkAllocateItems.Text = "Include Allocate Items"
        Me.chkAllocateItems.UseVisualStyleBackColor = False
        '
        'FrPc2
        '
        Me.FrPc2.BackColor = System.Drawing.Color.Transparent
        Me.FrPc2.Controls.Add(Me.ChkPCExp)
        Me.FrPc2.Controls.Add(Me.ChkPCAct)
        Me.FrPc2.Controls.Add(Me.ChkPCEmp)
        Me.FrPc2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrPc2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.FrPc2.Location = New System.Drawing.Point(3, 144)
        Me.FrPc2.Name = "FrPc2"
        Me.FrPc2.Size = New System.Drawing.Size(414, 56)
        Me.FrPc2.TabIndex = 13
        Me.FrPc2.TabStop = False
        Me.FrPc2.Text = "Filters"
        Me.ToolTip1.SetToolTip(Me.FrPc2, "Allows you to filter the record selection")
        '
        'ChkPCExp
        '
        Me.ChkPCExp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkPCExp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPCExp.Location = New System.Drawing.Point(288, 24)
        Me.ChkPCExp.Name = "ChkPCExp"
        Me.ChkPCExp.Size = New System.Drawing.Size(104, 16)
        Me.ChkPCExp.TabIndex = 2
        Me.ChkPCExp.Text = "Expenses"
        '
        'ChkPCAct
        '
        Me.ChkPCAct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkPCAct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPCAct.Location = New System.Drawing.Point(184, 24)
        Me.ChkPCAct.Name = "ChkPCAct"
        Me.ChkPCAct.Size = New System.Drawing.Size(102, 16)
        Me.ChkPCAct.TabIndex = 1
        Me.ChkPCAct.Text = "Activities"
        '
        'ChkPCEmp
        '
        Me.ChkPCEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkPCEmp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPCEmp.Location = New System.Drawing.Point(84, 24)
        Me.ChkPCEmp.Name = "ChkPCEmp"
        Me.ChkPCEmp.Size = New System.Drawing.Size(96, 16)
        Me.ChkPCEmp.TabIndex = 0
        Me.ChkPCEmp.Text = "Employees"
        '
        'FrPc1
        '
        Me.FrPc1.BackColor = System.Drawing.Color.Transparent
        Me.FrPc1.Controls.Add(Me.Label5)
        Me.FrPc1.Controls.Add(Me.cmbProjctn2)
        Me.FrPc1.Controls.Add(Me.cmbProjctn1)
        Me.FrPc1.Controls.Add(Me.OptFromprojectctn)
        Me.FrPc1.Controls.Add(Me.OptAllprojectctn)
        Me.FrPc1.Controls.Add(Me.Label31)
        Me.FrPc1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrPc1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.FrPc1.Location = New System.Drawing.Point(3, 80)
        Me.FrPc1.Name = "FrPc1"
        Me.FrPc1.Size = New System.Drawing.Size(414, 56)
        Me.FrPc1.TabIndex = 12
        Me.FrPc1.TabStop = False
        Me.FrPc1.Text = "Project Control List"
        Me.ToolTip1.SetToolTip(Me.FrPc1, "This panel allows to limit the records to a certain ClientID range.")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(280, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "To"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbProjctn2
        '
        Me.cmbProjctn2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbProjctn2, "MnuOther")
        Me.cmbProjctn2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbProjctn2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProjctn2.Location = New System.Drawing.Point(304, 24)
        Me.cmbProjctn2.Name = "cmbProjctn2"
        Me.cmbProjctn2.Size = New System.Drawing.Size(104, 20)
        Me.cmbProjctn2.TabIndex = 3
        Me.cmbProjctn2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbProjctn1
        '
        Me.cmbProjctn1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbProjctn1, "MnuOther")
        Me.cmbProjctn1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbProjctn1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProjctn1.Location = New System.Drawing.Point(162, 24)
        Me.cmbProjctn1.Name = "cmbProjctn1"
        Me.cmbProjctn1.Size = New System.Drawing.Size(110, 20)
        Me.cmbProjctn1.TabIndex = 2
        Me.cmbProjctn1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromprojectctn
        '
        Me.OptFromprojectctn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptFromprojectctn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptFromprojectctn.Location = New System.Drawing.Point(116, 24)
        Me.OptFromprojectctn.Name = "OptFromprojectctn"
        Me.OptFromprojectctn.Size = New System.Drawing.Size(54, 16)
        Me.OptFromprojectctn.TabIndex = 1
        Me.OptFromprojectctn.Text = "From"
        '
        'OptAllprojectctn
        '
        Me.OptAllprojectctn.Checked = True
        Me.OptAllprojectctn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptAllprojectctn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptAllprojectctn.Location = New System.Drawing.Point(77, 24)
        Me.OptAllprojectctn.Name = "OptAllprojectctn"
        Me.OptAllprojectctn.Size = New System.Drawing.Size(40, 16)
        Me.OptAllprojectctn.TabIndex = 0
        Me.OptAllprojectctn.TabStop = True
        Me.OptAllprojectctn.Text = "All"
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(4, 18)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(82, 26)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Project ID"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProjctn
        '
        Me.lblProjctn.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblProjctn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProjctn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjctn.ForeColor = System.Drawing.Color.Black
        Me.lblProjctn.Location = New System.Drawing.Point(240, 32)
        Me.lblProjctn.Name = "lblProjctn"
        Me.lblProjctn.Size = New System.Drawing.Size(170, 20)
        Me.lblProjctn.TabIndex = 11
        Me.lblProjctn.Text = " Selected Records ="
        Me.lblProjctn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkProjCnt
        '
        Me.ChkProjCnt.BackColor = System.Drawing.Color.Transparent
        Me.ChkProjCnt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ChkProjCnt.Location = New System.Drawing.Point(8, 24)
        Me.ChkProjCnt.Name = "ChkProjCnt"
        Me.ChkProjCnt.Size = New System.Drawing.Size(208, 40)
        Me.ChkProjCnt.TabIndex = 10
        Me.ChkProjCnt.Text = "Do not send Project Control &List"
        Me.ChkProjCnt.UseVisualStyleBackColor = False
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.gbTerms)
        Me.UltraTabPageControl7.Controls.Add(Me.lblTerms)
        Me.UltraTabPageControl7.Controls.Add(Me.chkTerms)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(426, 245)
        '
        'gbTerms
        '
        Me.gbTerms.BackColor = System.Drawing.Color.Transparent
        Me.gbTerms.Controls.Add(Me.Label2)
        Me.gbTerms.Controls.Add(Me.cmbTerms2)
        Me.gbTerms.Controls.Add(Me.cmbTerms1)
        Me.gbTerms.Controls.Add(Me.OptFromTerms)
        Me.gbTerms.Controls.Add(Me.OptAllTerms)
        Me.gbTerms.Controls.Add(Me.lblTermName)
        Me.gbTerms.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbTerms.ForeColor = System.Drawing.Color.RoyalBlue
        Me.gbTerms.Location = New System.Drawing.Point(2, 80)
        Me.gbTerms.Name = "gbTerms"
        Me.gbTerms.Size = New System.Drawing.Size(414, 64)
        Me.gbTerms.TabIndex = 15
        Me.gbTerms.TabStop = False
        Me.gbTerms.Text = "Filters"
        Me.ToolTip1.SetToolTip(Me.gbTerms, "This panel allows to limit the records to a certain ClientID range.")
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(280, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "To"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbTerms2
        '
        Me.cmbTerms2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbTerms2, "MnuOther")
        Me.cmbTerms2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbTerms2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTerms2.Location = New System.Drawing.Point(304, 24)
        Me.cmbTerms2.Name = "cmbTerms2"
        Me.cmbTerms2.Size = New System.Drawing.Size(104, 20)
        Me.cmbTerms2.TabIndex = 3
        Me.cmbTerms2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbTerms1
        '
        Me.cmbTerms1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.MnuOther.SetContextMenuUltra(Me.cmbTerms1, "MnuOther")
        Me.cmbTerms1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbTerms1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTerms1.Location = New System.Drawing.Point(162, 24)
        Me.cmbTerms1.Name = "cmbTerms1"
        Me.cmbTerms1.Size = New System.Drawing.Size(110, 20)
        Me.cmbTerms1.TabIndex = 2
        Me.cmbTerms1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'OptFromTerms
        '
        Me.OptFromTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptFromTerms.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptFromTerms.Location = New System.Drawing.Point(116, 24)
        Me.OptFromTerms.Name = "OptFromTerms"
        Me.OptFromTerms.Size = New System.Drawing.Size(54, 16)
        Me.OptFromTerms.TabIndex = 1
        Me.OptFromTerms.Text = "From"
        '
        'OptAllTerms
        '
        Me.OptAllTerms.Checked = True
        Me.OptAllTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptAllTerms.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptAllTerms.Location = New System.Drawing.Point(78, 24)
        Me.OptAllTerms.Name = "OptAllTerms"
        Me.OptAllTerms.Size = New System.Drawing.Size(40, 16)
        Me.OptAllTerms.TabIndex = 0
        Me.OptAllTerms.TabStop = True
        Me.OptAllTerms.Text = "All"
        '
        'lblTermName
        '
        Me.lblTermName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTermName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTermName.Location = New System.Drawing.Point(4, 18)
        Me.lblTermName.Name = "lblTermName"
        Me.lblTermName.Size = New System.Drawing.Size(82, 26)
        Me.lblTermName.TabIndex = 0
        Me.lblTermName.Text = "Term Name :"
        Me.lblTermName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTerms
        '
        Me.lblTerms.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblTerms.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTerms.ForeColor = System.Drawing.Color.Black
        Me.lblTerms.Location = New System.Drawing.Point(240, 32)
        Me.lblTerms.Name = "lblTerms"
        Me.lblTerms.Size = New System.Drawing.Size(170, 20)
        Me.lblTerms.TabIndex = 14
        Me.lblTerms.Text = " Selected Records ="
        Me.lblTerms.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkTerms
        '
        Me.chkTerms.BackColor = System.Drawing.Color.Transparent
        Me.chkTerms.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkTerms.Location = New System.Drawing.Point(8, 24)
        Me.chkTerms.Name = "chkTerms"
        Me.chkTerms.Size = New System.Drawing.Size(154, 38)
        Me.chkTerms.TabIndex = 13
        Me.chkTerms.Text = "Do not send &Terms List"
        Me.chkTerms.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grpMailSettings)
        Me.Panel1.Controls.Add(Me.UltraTabControl1)
        Me.Panel1.Controls.Add(Me.GroupBox7)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(440, 472)
        Me.Panel1.TabIndex = 0
        '
        'grpMailSettings
        '
        Me.grpMailSettings.BackColor = System.Drawing.Color.AliceBlue
        Me.grpMailSettings.Controls.Add(Me.Txt_Subj)
        Me.grpMailSettings.Controls.Add(Me.chkSkipEmail)
        Me.grpMailSettings.Controls.Add(Me.chkSaveEmailAddress)
        Me.grpMailSettings.Controls.Add(Me.Txt_From)
        Me.grpMailSettings.Controls.Add(Me.txt_To)
        Me.grpMailSettings.Controls.Add(Me.Label44)
        Me.grpMailSettings.Controls.Add(Me.Label45)
        Me.grpMailSettings.Controls.Add(Me.Label46)
        Me.grpMailSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMailSettings.ForeColor = System.Drawing.Color.RoyalBlue
        Me.grpMailSettings.Location = New System.Drawing.Point(6, 6)
        Me.grpMailSettings.Name = "grpMailSettings"
        Me.grpMailSettings.Size = New System.Drawing.Size(426, 107)
        Me.grpMailSettings.TabIndex = 11
        Me.grpMailSettings.TabStop = False
        Me.grpMailSettings.Text = "Delivery Settings "
        '
        'Txt_Subj
        '
        Me.Txt_Subj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Subj.Location = New System.Drawing.Point(88, 80)
        Me.Txt_Subj.Name = "Txt_Subj"
        Me.Txt_Subj.Size = New System.Drawing.Size(296, 20)
        Me.Txt_Subj.TabIndex = 3
        Me.Txt_Subj.Text = "BillQuick Update via BillQuick eTools"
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
        Me.chkSaveEmailAddress.ForeColor = System.Drawing.Color.RoyalBlue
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
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(22, 26)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(64, 16)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "To :"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(22, 54)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(64, 16)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "From :"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Location = New System.Drawing.Point(22, 82)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(64, 16)
        Me.Label46.TabIndex = 0
        Me.Label46.Text = "Subject :"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl3)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl4)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl5)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl6)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl7)
        Me.UltraTabControl1.Location = New System.Drawing.Point(6, 119)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(428, 268)
        Me.UltraTabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.VisualStudio2005
        Me.UltraTabControl1.TabIndex = 12
        Me.UltraTabControl1.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        UltraTab1.Key = "Employee/Vendor"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Employee/Vendor"
        UltraTab2.Key = "Client List"
        UltraTab2.TabPage = Me.UltraTabPageControl3
        UltraTab2.Text = "Client List"
        UltraTab3.Key = "Activity Codes"
        UltraTab3.TabPage = Me.UltraTabPageControl6
        UltraTab3.Text = "Activity Codes"
        UltraTab4.Key = "Expense Codes"
        UltraTab4.TabPage = Me.UltraTabPageControl2
        UltraTab4.Text = "Expense Codes"
        UltraTab5.Key = "Project List"
        UltraTab5.TabPage = Me.UltraTabPageControl4
        UltraTab5.Text = "Project List"
        UltraTab6.Key = "Project Control"
        UltraTab6.TabPage = Me.UltraTabPageControl5
        UltraTab6.Text = "Project Control"
        UltraTab7.Key = "Terms"
        UltraTab7.TabPage = Me.UltraTabPageControl7
        UltraTab7.Text = "Terms"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6, UltraTab7})
        Me.UltraTabControl1.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(426, 245)
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cmdRefresh)
        Me.GroupBox7.Controls.Add(Me.cmdclose)
        Me.GroupBox7.Controls.Add(Me.cmdView)
        Me.GroupBox7.Controls.Add(Me.cmdSend)
        Me.GroupBox7.Controls.Add(Me.cmdHelp)
        Me.GroupBox7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox7.Location = New System.Drawing.Point(6, 392)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(426, 68)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Preview"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRefresh.Image = CType(resources.GetObject("cmdRefresh.Image"), System.Drawing.Image)
        Me.cmdRefresh.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdRefresh.Location = New System.Drawing.Point(360, 16)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(56, 46)
        Me.cmdRefresh.TabIndex = 0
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
        Me.cmdclose.Location = New System.Drawing.Point(296, 16)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(56, 46)
        Me.cmdclose.TabIndex = 1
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
        Me.cmdView.Location = New System.Drawing.Point(232, 16)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(56, 46)
        Me.cmdView.TabIndex = 2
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
        Me.cmdSend.Location = New System.Drawing.Point(168, 16)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(56, 46)
        Me.cmdSend.TabIndex = 3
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
        Me.cmdHelp.Location = New System.Drawing.Point(104, 16)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(56, 46)
        Me.cmdHelp.TabIndex = 4
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdHelp, "Help for eTools")
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'frmMainUpdate_Fill_Panel
        '
        Me.frmMainUpdate_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frmMainUpdate_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmMainUpdate_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmMainUpdate_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmMainUpdate_Fill_Panel.Name = "frmMainUpdate_Fill_Panel"
        Me.frmMainUpdate_Fill_Panel.Size = New System.Drawing.Size(435, 462)
        Me.frmMainUpdate_Fill_Panel.TabIndex = 0
        '
        '_frmMainUpdate_Toolbars_Dock_Area_Left
        '
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.AliceBlue
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.Name = "_frmMainUpdate_Toolbars_Dock_Area_Left"
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 462)
        Me._frmMainUpdate_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MnuOther
        '
        'MnuOther
        '
        Me.MnuOther.DesignerFlags = 1
        Me.MnuOther.DockWithinContainer = Me
        Me.MnuOther.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MnuOther.ShowFullMenusDelay = 500
        UltraToolbar1.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(201, 539)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(72, 22)
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {NULL_TLS_Help})
        UltraToolbar1.Text = "MnuOther"
        UltraToolbar1.Visible = False
        Me.MnuOther.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        NULL_TLS_Options.SharedProps.Caption = "MnuOther"
        NULL_TLS_Options.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool1})
        ButtonTool7.SharedProps.Caption = "Sort by ID"
        ButtonTool2.SharedProps.Caption = "Sort by Name"
        Me.MnuOther.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {NULL_TLS_Options, ButtonTool7, ButtonTool2})
        '
        '_frmMainUpdate_Toolbars_Dock_Area_Right
        '
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.AliceBlue
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(435, 0)
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.Name = "_frmMainUpdate_Toolbars_Dock_Area_Right"
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 462)
        Me._frmMainUpdate_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MnuOther
        '
        '_frmMainUpdate_Toolbars_Dock_Area_Top
        '
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.AliceBlue
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.Name = "_frmMainUpdate_Toolbars_Dock_Area_Top"
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(435, 0)
        Me._frmMainUpdate_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MnuOther
        '
        '_frmMainUpdate_Toolbars_Dock_Area_Bottom
        '
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.AliceBlue
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 462)
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.Name = "_frmMainUpdate_Toolbars_Dock_Area_Bottom"
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(435, 0)
        Me._frmMainUpdate_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MnuOther
        '
        'frmMainUpdate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(435, 462)
        Me.ControlBox = False
        Me.Controls.Add(Me.frmMainUpdate_Fill_Panel)
        Me.Controls.Add(Me._frmMainUpdate_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMainUpdate_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMainUpdate_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmMainUpdate_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMainUpdate"
        Me.ShowInTaskbar = False
        Me.Text = "frmMainUpdate"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        Me.Frev3.ResumeLayout(False)
        Me.Frev3.PerformLayout()
        CType(Me.cmbstateemp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbstateemp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frev2.ResumeLayout(False)
        Me.Frev1.ResumeLayout(False)
        Me.Frev1.PerformLayout()
        CType(Me.cmbemployee2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbemployee1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frev4.ResumeLayout(False)
        Me.Frev4.PerformLayout()
        CType(Me.cmbemployeeGrp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbemployeeGrp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrEmpFil.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.Frcl2.ResumeLayout(False)
        Me.Frcl3.ResumeLayout(False)
        Me.Frcl3.PerformLayout()
        CType(Me.cmbstatecl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbstatecl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frcl1.ResumeLayout(False)
        Me.Frcl1.PerformLayout()
        CType(Me.cmbclient2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbclient1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.UltraTabPageControl6.PerformLayout()
        Me.FrAC1.ResumeLayout(False)
        Me.FrAC1.PerformLayout()
        CType(Me.cmbActivity2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbActivity1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrAC2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.FrAC3.ResumeLayout(False)
        Me.FrAC3.PerformLayout()
        CType(Me.cmbActivityGrp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbActivityGrp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        Me.FrEC3.ResumeLayout(False)
        Me.FrEC3.PerformLayout()
        CType(Me.cmbexpenseGrp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbexpenseGrp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.FrEC2.ResumeLayout(False)
        Me.FrEC1.ResumeLayout(False)
        Me.FrEC1.PerformLayout()
        CType(Me.cmbexpense2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbexpense1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Frpr6.ResumeLayout(False)
        Me.Frpr7.ResumeLayout(False)
        Me.Frpr5.ResumeLayout(False)
        Me.Frpr4.ResumeLayout(False)
        Me.Frpr4.PerformLayout()
        CType(Me.cmbeid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbeid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frpr3.ResumeLayout(False)
        Me.Frpr3.PerformLayout()
        CType(Me.cmbcid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbcid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frpr2.ResumeLayout(False)
        Me.Frpr2.PerformLayout()
        CType(Me.cmbstate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbstate1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frpr1.ResumeLayout(False)
        Me.Frpr1.PerformLayout()
        CType(Me.cmbproject2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbproject1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl5.PerformLayout()
        Me.FrPc2.ResumeLayout(False)
        Me.FrPc1.ResumeLayout(False)
        Me.FrPc1.PerformLayout()
        CType(Me.cmbProjctn2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProjctn1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.gbTerms.ResumeLayout(False)
        Me.gbTerms.PerformLayout()
        CType(Me.cmbTerms2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTerms1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.grpMailSettings.ResumeLayout(False)
        Me.grpMailSettings.PerformLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.frmMainUpdate_Fill_Panel.ResumeLayout(False)
        CType(Me.MnuOther, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
