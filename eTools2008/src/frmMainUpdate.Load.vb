' Runs when the form loads. It sets safe defaults for the buttons, frames and date pickers. It
' then reads stored settings and puts the saved check states, option choices, combo text and dates
' back on the controls, one section per data area. After that it clears every section checkbox and
' the shared record counts and query strings, fills the combos, applies custom labels, and shows
' the active database path in the navigator's status bar. Any exception ends the load early
' through the common handler, and the Finally block always restores the cursor.
Option Strict Off
Option Explicit On
#Region "INTIALIZATION CODE :- FORM LOAD"
Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form
#Region "FORM INITIALISATION"
    '-----------------------------FORM LOAD ----------------------------------------------

    Private Sub frmMainUpdate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Every step up to the status bar text sits in one Try, so the first failure skips
        ' everything after it: a bad stored value, a short date, or a path with no separator. The
        ' controls keep whatever state they had reached at that point.
        Try

            ' The wait cursor stays on through all the setting reads and the combo fill. The
            ' Finally block always puts it back, even after an exception.
            Cursor.Current = Cursors.WaitCursor
            ' The inner parentheses turn the argument into an expression. So even if gp_SetTabs
            ' takes its parameter ByRef, it cannot replace the UltraTabControl1 field itself.
            gp_SetTabs((UltraTabControl1))
            ' The flag is raised before any control is touched. Other code that checks it will see
            ' the form as loaded while this method is still filling it in.
            IsLoaded_frmMainUpdate = True

            ' cmdView is disabled here and enabled again a few lines down. After this block
            ' cmdView is enabled, while cmdSend, Frev4, FrAC3 and FrEC3 stay disabled.
            cmdView.Enabled = False
            cmdSend.Enabled = False
            Frev4.Enabled = False
            FrAC3.Enabled = False
            FrEC3.Enabled = False
            ' All six date pickers start at today's date with no time part. Each keeps that value
            ' unless a stored date is restored for it below.
            cmbDateClient1.Value = Now.Date
            cmbDateClient2.Value = Now.Date
            cmbDateEmployee1.Value = Now.Date
            cmbDateEmployee2.Value = Now.Date
            CmbDatePR1.Value = Now.Date
            CmbDatePR2.Value = Now.Date
            ' These frames and controls end the load enabled, whatever was restored later.
            FrEmpFil.Enabled = True
            Frev1.Enabled = True
            Frev2.Enabled = True
            Frev3.Enabled = True
            cmdView.Enabled = True
            ChkSecurity.Enabled = True
            txtCurMulEmp.Enabled = True

            '******************************************TO get the values at last started position'*****************************
            Dim sTemp As String
            ' The Remember flag is read first because it decides whether the large block below
            ' runs at all.
            sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "chkSaveEmailAddress", "")
            ' Val turns the text into a number before CBool, so a missing value gives 0 and False
            ' with no guard needed. For example, "1" or "-1" gives True, "0" gives False, and any
            ' non-numeric text also gives False.
            chkSaveEmailAddress.Checked = CBool(Val(sTemp))

            ' The five memo checkboxes are restored whether or not Remember is checked. Each keeps
            ' its designer state when the read returns an empty string.
            sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "chkMemoEV", "")
            ' CBool on a string accepts "True", "False" or numeric text. Any other stored text
            ' throws an InvalidCastException, which is caught below and abandons the rest of the
            ' load.
            If sTemp <> "" Then chkMemoEV.Checked = CBool(sTemp)
            sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "chkMemoC", "")
            If sTemp <> "" Then chkMemoC.Checked = CBool(sTemp)
            sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "chkMemoAC", "")
            If sTemp <> "" Then chkMemoAC.Checked = CBool(sTemp)
            sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "chkMemoEC", "")
            If sTemp <> "" Then chkMemoEC.Checked = CBool(sTemp)
            sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "chkMemoPL", "")
            If sTemp <> "" Then chkMemoPL.Checked = CBool(sTemp)
            ' The saved addresses and filters come back only when Remember was saved checked.
            If chkSaveEmailAddress.Checked Then
                ' The stored sections are named after the form plus a subsection such as "\Client"
                ' or "\Projects". The key names match the control names, so a renamed control no
                ' longer finds its saved value.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "txt_To", "")
                ' The To and From boxes take the stored value even when it is empty. An empty
                ' result still gets the general-section fallback further down. The subject line,
                ' by contrast, keeps its existing text when nothing is stored.
                txt_To.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "Txt_From", "")
                Txt_From.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "Txt_Subj", "")
                If sTemp <> "" Then Txt_Subj.Text = sTemp

                ' Each read below pairs with its own If guard, so a control changes only when a
                ' non-empty value was stored for it. Unset keys leave the defaults from above in
                ' place.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "ChkEmpVen", "")
                If sTemp <> "" Then ChkEmpVen.Checked = CBool(sTemp)
                ' The option values are applied in a fixed order. If two options meant as
                ' alternatives both come back True, the assignment made later is the one applied
                ' last.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptEmployee", "")
                If sTemp <> "" Then OptEmployee.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptVendor", "")
                If sTemp <> "" Then OptVendor.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptBothEmpVen", "")
                If sTemp <> "" Then OptBothEmpVen.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptEmpGrp", "")
                If sTemp <> "" Then OptEmpGrp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptVenGrp", "")
                If sTemp <> "" Then OptVenGrp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptAllEmployee", "")
                If sTemp <> "" Then OptAllEmployee.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptFromEmployee", "")
                If sTemp <> "" Then OptFromEmployee.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptAllDateEmp", "")
                If sTemp <> "" Then OptAllDateEmp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptFromDateEmp", "")
                If sTemp <> "" Then OptFromDateEmp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptAllEmployeeGrp", "")
                If sTemp <> "" Then OptAllEmployeeGrp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptFromEmployeeGrp", "")
                If sTemp <> "" Then OptFromEmployeeGrp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "ChkSecurity", "")
                If sTemp <> "" Then ChkSecurity.Checked = CBool(sTemp)

                ' Combo boxes get their saved Text before the combos are filled further down.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbemployee1", "")
                If sTemp <> "" Then cmbemployee1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbemployee2", "")
                If sTemp <> "" Then cmbemployee2.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbemployeeGrp1", "")
                If sTemp <> "" Then cmbemployeeGrp1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbemployeeGrp2", "")
                If sTemp <> "" Then cmbemployeeGrp2.Text = sTemp
                ' Stored dates are parsed by hand, not through the current culture. The text is
                ' split on "/", with part 0 as the month, part 1 as the day and part 2 as the
                ' year.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbDateEmployee1", "")
                If sTemp <> "" Then
                    Dim scmbDateEmployee() As String
                    Dim dcmbDateEmployee1 As Date
                    ' Text with fewer than two slashes gives fewer than three parts, and indexing
                    ' part 2 then throws. Non-digit parts make Int32.Parse throw. Either case is
                    ' caught by the outer handler.
                    scmbDateEmployee = sTemp.Split("/"c)
                    ' DateSerial takes year, month, day and rolls values over. For example, stored
                    ' parts 13, 1 and 2010 give month 13 of 2010, which becomes 1 January 2011.
                    dcmbDateEmployee1 = DateSerial(Int32.Parse(scmbDateEmployee(2)), Int32.Parse(scmbDateEmployee(0)), Int32.Parse(scmbDateEmployee(1)))
                    cmbDateEmployee1.Value = dcmbDateEmployee1
                End If
                ' The second employee date is handled the same way. The array name is reused
                ' safely because each If block has its own scope.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbDateEmployee2", "")
                If sTemp <> "" Then
                    Dim scmbDateEmployee() As String
                    Dim dcmbDateEmployee2 As Date
                    scmbDateEmployee = sTemp.Split("/"c)
                    dcmbDateEmployee2 = DateSerial(Int32.Parse(scmbDateEmployee(2)), Int32.Parse(scmbDateEmployee(0)), Int32.Parse(scmbDateEmployee(1)))
                    cmbDateEmployee2.Value = dcmbDateEmployee2
                End If
                ' The client section follows the same guard pattern. Its section checkbox is
                ' restored here but cleared again after the restore block.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "ChkClient", "")
                If sTemp <> "" Then ChkClient.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "ChkClientAddress", "")
                If sTemp <> "" Then ChkClientAddress.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "ChkClientContact", "")
                If sTemp <> "" Then ChkClientContact.Checked = CBool(sTemp)
                ' The All and From option pairs for client ID, date and state are restored in
                ' turn. For each pair, the value assigned last is the one that remains.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "OptAllClient", "")
                If sTemp <> "" Then OptAllClient.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "OptFromClient", "")
                If sTemp <> "" Then OptFromClient.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "OptAllDateCL", "")
                If sTemp <> "" Then OptAllDateCL.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "OptFromDateCL", "")
                If sTemp <> "" Then OptFromDateCL.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "OptAllStateCL", "")
                If sTemp <> "" Then OptAllStateCL.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "OptFromStateCL", "")
                If sTemp <> "" Then OptFromStateCL.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "cmbclient1", "")
                If sTemp <> "" Then cmbclient1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "cmbclient2", "")
                If sTemp <> "" Then cmbclient2.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "cmbstatecl1", "")
                If sTemp <> "" Then cmbstatecl1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "cmbstatecl2", "")
                If sTemp <> "" Then cmbstatecl2.Text = sTemp
                ' The client dates use the same month/day/year split and the same DateSerial
                ' rollover as the employee dates.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "cmbDateClient1", "")
                If sTemp <> "" Then
                    Dim scmbDateClient() As String
                    Dim dcmbDateClient1 As Date
                    scmbDateClient = sTemp.Split("/"c)
                    dcmbDateClient1 = DateSerial(Int32.Parse(scmbDateClient(2)), Int32.Parse(scmbDateClient(0)), Int32.Parse(scmbDateClient(1)))
                    cmbDateClient1.Value = dcmbDateClient1
                End If
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Client", "cmbDateClient2", "")
                If sTemp <> "" Then
                    Dim scmbDateClient() As String
                    Dim dcmbDateClient2 As Date
                    scmbDateClient = sTemp.Split("/"c)
                    dcmbDateClient2 = DateSerial(Int32.Parse(scmbDateClient(2)), Int32.Parse(scmbDateClient(0)), Int32.Parse(scmbDateClient(1)))
                    cmbDateClient2.Value = dcmbDateClient2
                End If

                ' The activity section restores the item-or-group choice, then the billable
                ' choice, then the All-or-From ranges.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "ChkActivity", "")
                If sTemp <> "" Then ChkActivity.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "optActiivty", "")
                If sTemp <> "" Then optActiivty.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "optActiivtyGrp", "")
                If sTemp <> "" Then optActiivtyGrp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "OptActivityB", "")
                If sTemp <> "" Then OptActivityB.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "OptActivityNB", "")
                If sTemp <> "" Then OptActivityNB.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "OptActivityBoth", "")
                If sTemp <> "" Then OptActivityBoth.Checked = CBool(sTemp)

                ' The range options come after the type options. Their reads are independent, so a
                ' stored range still applies when no type option was saved.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "OptAllActivity", "")
                If sTemp <> "" Then OptAllActivity.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "OptFromActivity", "")
                If sTemp <> "" Then OptFromActivity.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "OptAllActivityGrp", "")
                If sTemp <> "" Then OptAllActivityGrp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "OptFromActivityGrp", "")
                If sTemp <> "" Then OptFromActivityGrp.Checked = CBool(sTemp)

                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "cmbActivity1", "")
                If sTemp <> "" Then cmbActivity1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "cmbActivity2", "")
                If sTemp <> "" Then cmbActivity2.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "cmbActivityGrp1", "")
                If sTemp <> "" Then cmbActivityGrp1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Activity", "cmbActivityGrp2", "")
                If sTemp <> "" Then cmbActivityGrp2.Text = sTemp


                ' The expense section follows the activity section key for key: type, billable
                ' choice, ranges, then combo text.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "ChkExpense", "")
                If sTemp <> "" Then ChkExpense.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "optExpense", "")
                If sTemp <> "" Then optExpense.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "optExpenseGrp", "")
                If sTemp <> "" Then optExpenseGrp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptExpenseB", "")
                If sTemp <> "" Then OptExpenseB.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptExpenseNB", "")
                If sTemp <> "" Then OptExpenseNB.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptExpenseBoth", "")
                If sTemp <> "" Then OptExpenseBoth.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptAllExpense", "")
                If sTemp <> "" Then OptAllExpense.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptFromExpense", "")
                If sTemp <> "" Then OptFromExpense.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptAllExpenseGrp", "")
                If sTemp <> "" Then OptAllExpenseGrp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptFromExpenseGrp", "")
                If sTemp <> "" Then OptFromExpenseGrp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "cmbexpense1", "")
                If sTemp <> "" Then cmbexpense1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "cmbexpense2", "")
                If sTemp <> "" Then cmbexpense2.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "cmbexpenseGrp1", "")
                If sTemp <> "" Then cmbexpenseGrp1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Expenses", "cmbexpenseGrp2", "")
                If sTemp <> "" Then cmbexpenseGrp2.Text = sTemp

                ' The project section covers more filters than the others: ID, state, client ID,
                ' employee ID, status and date range. Each has its own All and From option pair.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "ChkProject", "")
                If sTemp <> "" Then ChkProject.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "ChkFSPR", "")
                If sTemp <> "" Then ChkFSPR.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "ChkESPR", "")
                If sTemp <> "" Then ChkESPR.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "ChkBPR", "")
                If sTemp <> "" Then ChkBPR.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllIDPR", "")
                If sTemp <> "" Then OptAllIDPR.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromIDPR", "")
                If sTemp <> "" Then OptFromIDPR.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllSPR", "")
                If sTemp <> "" Then OptAllSPR.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromSPR", "")
                If sTemp <> "" Then OptFromSPR.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllCIDPR", "")
                If sTemp <> "" Then OptAllCIDPR.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromCIDPR", "")
                If sTemp <> "" Then OptFromCIDPR.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllEIDPR", "")
                If sTemp <> "" Then OptAllEIDPR.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromEIDPR", "")
                If sTemp <> "" Then OptFromEIDPR.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllDatePR", "")
                If sTemp <> "" Then OptAllDatePR.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromDatePR", "")
                If sTemp <> "" Then OptFromDatePR.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbproject1", "")
                If sTemp <> "" Then cmbproject1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbproject2", "")
                If sTemp <> "" Then cmbproject2.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbstate1", "")
                If sTemp <> "" Then cmbstate1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbstate2", "")
                If sTemp <> "" Then cmbstate2.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbcid1", "")
                If sTemp <> "" Then cmbcid1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbcid2", "")
                If sTemp <> "" Then cmbcid2.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbeid1", "")
                If sTemp <> "" Then cmbeid1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbeid2", "")
                If sTemp <> "" Then cmbeid2.Text = sTemp

                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "CmbStatusPR", "")
                If sTemp <> "" Then CmbStatusPR.Text = sTemp
                ' Both project dates go through the same month/day/year parse as the other date
                ' pickers. A malformed value here stops the load before the project-control and
                ' terms sections are restored.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "CmbDatePR1", "")
                If sTemp <> "" Then
                    Dim scmbDatePR() As String
                    Dim dcmbDatePR1 As Date
                    scmbDatePR = sTemp.Split("/"c)
                    dcmbDatePR1 = DateSerial(Int32.Parse(scmbDatePR(2)), Int32.Parse(scmbDatePR(0)), Int32.Parse(scmbDatePR(1)))
                    CmbDatePR1.Value = dcmbDatePR1
                End If
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Projects", "CmbDatePR2", "")
                If sTemp <> "" Then
                    Dim scmbDatePR() As String
                    Dim dcmbDatePR2 As Date
                    scmbDatePR = sTemp.Split("/"c)
                    dcmbDatePR2 = DateSerial(Int32.Parse(scmbDatePR(2)), Int32.Parse(scmbDatePR(0)), Int32.Parse(scmbDatePR(1)))
                    CmbDatePR2.Value = dcmbDatePR2
                End If

                ' Project-control and terms settings are the last ones restored. They are reached
                ' only if every earlier parse succeeded.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "ChkProjCnt", "")
                If sTemp <> "" Then ChkProjCnt.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "ChkPCEmp", "")
                If sTemp <> "" Then ChkPCEmp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "ChkPCAct", "")
                If sTemp <> "" Then ChkPCAct.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "ChkPCExp", "")
                If sTemp <> "" Then ChkPCExp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "OptAllprojectctn", "")
                If sTemp <> "" Then OptAllprojectctn.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "OptFromprojectctn", "")
                If sTemp <> "" Then OptFromprojectctn.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "cmbProjctn1", "")
                If sTemp <> "" Then cmbProjctn1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "cmbProjctn2", "")
                If sTemp <> "" Then cmbProjctn2.Text = sTemp

                ' The terms section holds only its section flag, an All-or-From pair and the two
                ' range combos.
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Terms", "chkTerms", "")
                If sTemp <> "" Then chkTerms.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Terms", "OptAllTerms", "")
                If sTemp <> "" Then OptAllTerms.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Terms", "OptFromTerms", "")
                If sTemp <> "" Then OptFromTerms.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Terms", "cmbTerms1", "")
                If sTemp <> "" Then cmbTerms1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name & "\Terms", "cmbTerms2", "")
                If sTemp <> "" Then cmbTerms2.Text = sTemp
            End If

            ' These seven section checkboxes end the load unchecked no matter what was restored
            ' above. Their stored values are read and applied, then overwritten here.
            ChkClient.Checked = False
            ChkProject.Checked = False
            ChkActivity.Checked = False
            ChkExpense.Checked = False
            ChkEmpVen.Checked = False
            ChkProjCnt.Checked = False
            chkTerms.Checked = False

            ' The per-section counts live outside this method and are set back to zero, so nothing
            ' counted earlier carries into this load.
            rsCLCount = 0
            rsPRCount = 0
            rsACCount = 0
            rsECCount = 0
            rsEVCount = 0
            rsSecCount = 0
            rsPCCount = 0
            rsTRCount = 0

            ' The shared query strings are cleared to empty text, so each section's query has to
            ' be built again before it is used.
            sSQLCl = ""
            sSQLAc = ""
            sSQLAGID = ""
            sSQLAGD = ""
            sSQLEx = ""
            sSQLEXGID = ""
            sSQLEXGD = ""
            sSQLPr = ""
            sSQLEV = ""
            sSQLEGID = ""
            sSQLEGD = ""
            sSQLPC = ""
            sSQLTR = ""
            sSQLSec = ""
            sSQLFSD = ""
            sSQLFSID = ""

            sSqlEFSD = ""
            sSqlEFSID = ""
            sSQLBud = ""
            sSQLBudA = ""
            sSQLBudE = ""
            ' The combos are filled only after their saved Text values were applied above.
            fp_combofilleUpdate()
            ' The general-section addresses apply only when the box is still empty. That is the
            ' case when Remember is off, or when Remember is on but the form's own stored value
            ' was blank.
            If txt_To.Text = "" Then txt_To.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtSSendTo", "")
            If Txt_From.Text = "" Then Txt_From.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtSSendFrom", "")
            ' Custom labels are applied last among the control updates, after the combos are
            ' filled.
            Call fp_CustomLabelsOnMainUpdateLoad()

            'To Display the last active Db on Tab.
            If gs_DBDir.Length > 70 Then
                ' A path longer than 70 characters is shortened to its first 17 characters, then
                ' "...", then everything from the last slash or backslash on, with the separator
                ' kept. For example, a 90-character path ending in "\Main.mdb" shows as 17
                ' characters, "...", then "\Main.mdb". A long path with no separator makes
                ' LastIndexOfAny return -1, and Substring then throws.
                frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "Send Other (" & gs_DBDir.Substring(0, 17) & "..." & gs_DBDir.Substring(gs_DBDir.LastIndexOfAny("\/".ToCharArray)) & ")"
            Else
                ' Paths of 70 characters or fewer are shown in full.
                frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "Send Other (" & gs_DBDir & ")"
            End If
        Catch ex As Exception
            ' The passed True flag is handled inside gp_ExceptionHandler. Whatever the failure, no
            ' later load step in the Try runs.
            gp_ExceptionHandler(ex, True, "VelroVio eTools 2008")
        Finally
            ' The cursor is always restored, even when the handler above has run.
            Cursor.Current = Cursors.Default
        End Try
        ' Usage tracking sits outside the Try, so it starts even after a failed load, as long as
        ' the global object exists. An exception raised here is not caught by this method's
        ' handler.
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)
    End Sub

#End Region
#End Region
End Class
