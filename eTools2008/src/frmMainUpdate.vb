Option Strict Off
Option Explicit On
Imports BQTimeLock90Net.Timelock
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient
Imports Infragistics.Win
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form
#Region "Default Instance"

    ''' <summary>
    ''' Shared, so there is one reference for the whole process, not one per form. It is Nothing
    ''' until something assigns it. A form held here stays reachable, so it is not collected after
    ''' it is closed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmMainUpdate

#End Region
#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Shared like the default instance, so one flag serves every instance of the form. It starts
    ''' False.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Each control field here is declared WithEvents, so a handler in this class can attach to it
    ''' with a Handles clause. Assigning a different control to the field unhooks those handlers
    ''' from the old object and hooks them to the new one. Friend lets any code in the same assembly
    ''' reach the field, not only this form.
    ''' </summary>
    Friend WithEvents Frpr3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' UltraCombo is the Infragistics drop-down that shows its rows in a grid. Each instance keeps
    ''' its own data source and selection, so filling or changing one combo does not affect its
    ''' pair.
    ''' </summary>
    Friend WithEvents cmbcid2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbcid1 As Infragistics.Win.UltraWinGrid.UltraCombo
    ''' <summary>
    ''' A RadioButton with AutoCheck on clears only the other radio buttons that share its parent
    ''' container. Moving a button into another group box therefore changes which options exclude
    ''' each other.
    ''' </summary>
    Friend WithEvents OptFromCIDPR As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllCIDPR As System.Windows.Forms.RadioButton
    Friend WithEvents Frpr2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbstate2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbstate1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromSPR As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllSPR As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A GroupBox is the parent of the controls placed inside it. Disabling or hiding the group
    ''' disables or hides all of its children, whatever their own Enabled or Visible settings are.
    ''' </summary>
    Friend WithEvents Frpr1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbproject2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbproject1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromIDPR As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllIDPR As System.Windows.Forms.RadioButton
    Friend WithEvents LblProject As System.Windows.Forms.Label
    ''' <summary>
    ''' A DateTimePicker always holds a date in Value, so reading it never gives Nothing. Without
    ''' ShowCheckBox the user has no way to leave it empty, so code cannot tell an untouched picker
    ''' from a chosen date.
    ''' </summary>
    Friend WithEvents CmbDatePR2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CmbDatePR1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents FrAC2 As System.Windows.Forms.GroupBox
    Friend WithEvents OptActivityB As System.Windows.Forms.RadioButton
    Friend WithEvents OptActivityNB As System.Windows.Forms.RadioButton
    Friend WithEvents OptActivityBoth As System.Windows.Forms.RadioButton
    Friend WithEvents FrAC1 As System.Windows.Forms.GroupBox
    Friend WithEvents OptFromActivity As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllActivity As System.Windows.Forms.RadioButton
    Friend WithEvents LblActivity As System.Windows.Forms.Label
    Friend WithEvents FrEC2 As System.Windows.Forms.GroupBox
    Friend WithEvents OptExpenseB As System.Windows.Forms.RadioButton
    Friend WithEvents OptExpenseNB As System.Windows.Forms.RadioButton
    Friend WithEvents OptExpenseBoth As System.Windows.Forms.RadioButton
    Friend WithEvents FrEC1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbexpense2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbexpense1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromExpense As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllExpense As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' With ThreeState off, a CheckBox's Checked property is either True or False. Its
    ''' CheckedChanged event also fires when code sets Checked, not only when the user clicks.
    ''' </summary>
    Friend WithEvents ChkExpense As System.Windows.Forms.CheckBox
    Friend WithEvents LblExpense As System.Windows.Forms.Label
    ''' <summary>
    ''' ToolTip is a component, not a control. It is not in any Controls collection, and it shows
    ''' text that is attached to each control separately through SetToolTip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' A Label never takes focus. When its text has an ampersand mnemonic, pressing that key moves
    ''' focus to the next control in tab order, so the tab order decides which field a label serves.
    ''' </summary>
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Frev2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmbDateEmployee2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbDateEmployee1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents OptFromDateEmp As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllDateEmp As System.Windows.Forms.RadioButton
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Frev3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmbstateemp2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbstateemp1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Frev1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmbemployee2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbemployee1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents Label30 As System.Windows.Forms.Label
    ''' <summary>
    ''' CheckBox state survives hiding and showing the form. A value read here after the form is
    ''' shown again is the one left by the previous showing unless code resets it.
    ''' </summary>
    Friend WithEvents ChkEmpVen As System.Windows.Forms.CheckBox
    Friend WithEvents lblempven As System.Windows.Forms.Label
    Friend WithEvents OptFromStateEmp As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllStateEmp As System.Windows.Forms.RadioButton
    Friend WithEvents OptEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents OptVendor As System.Windows.Forms.RadioButton
    Friend WithEvents OptBothEmpVen As System.Windows.Forms.RadioButton
    Friend WithEvents FrEmpFil As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents ChkProjCnt As System.Windows.Forms.CheckBox
    Friend WithEvents lblProjctn As System.Windows.Forms.Label
    Friend WithEvents cmbProjctn2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbProjctn1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromprojectctn As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllprojectctn As System.Windows.Forms.RadioButton
    Friend WithEvents FrPc1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkPCEmp As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPCAct As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPCExp As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSecurity As System.Windows.Forms.CheckBox
    Friend WithEvents ChkFSPR As System.Windows.Forms.CheckBox
    Friend WithEvents Frpr7 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkESPR As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBPR As System.Windows.Forms.CheckBox
    Friend WithEvents FrPc2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Setting Checked on one radio button in code also raises CheckedChanged on the button it
    ''' clears. A handler that reacts to both buttons therefore runs twice for one change.
    ''' </summary>
    Friend WithEvents OptEmpGrp As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents FrAC3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' UltraCombo raises its value-change events when code assigns Value as well as when the user
    ''' picks a row, so a handler may run while the form is still being filled.
    ''' </summary>
    Friend WithEvents cmbActivityGrp2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbActivityGrp1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents optActiivtyGrp As System.Windows.Forms.RadioButton
    Friend WithEvents optActiivty As System.Windows.Forms.RadioButton
    Friend WithEvents Label34 As System.Windows.Forms.Label
    ''' <summary>
    ''' The fields are only references. Nothing here creates the controls, and each field stays
    ''' Nothing until a control is assigned to it, so touching one before that throws a
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents cmbemployeeGrp2 As Infragistics.Win.UltraWinGrid.UltraCombo
#End Region
End Class
