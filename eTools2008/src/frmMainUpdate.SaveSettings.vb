' Saves this form's window placement and its filter choices to the registry when the form closes,
' then hands focus back to the navigator form. Every value is written under gs_BQKey, in a subkey
' named after the form, with one child subkey per tab (EmployeeVendor, Client, Activity, Expenses,
' Projects, ProjectControl, Terms). The memo checkboxes and the save-email checkbox are written on
' every close. The email fields and all tab filters are written only when that checkbox is ticked.
' After a successful save the tab dirty flags are cleared, and the Finally block restores the
' navigator whether or not a write failed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDataSource
Imports Infragistics.Win
Partial Public Class frmMainUpdate
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Runs on Closing and never sets e.Cancel, so the form always goes on to close. Any exception
	''' in the Try skips the remaining writes and the dirty-flag reset, but not the Finally block.
	''' </summary>
	Private Sub frmMainUpdate_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		Try
			' Cleared before any registry write, so the loaded flag is already off even if a later
			' write throws.
			IsLoaded_frmMainUpdate = False
			' form position saved in the registry
			If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
				' Size and position are written only in the Normal state. A close while maximized
				' or minimized leaves the last stored normal bounds untouched, and the form can
				' reopen at that size.
				gf_SaveRegSetting(gs_BQKey, Me.Name, "Top", Me.Top)
				gf_SaveRegSetting(gs_BQKey, Me.Name, "Height", Me.Height)
				gf_SaveRegSetting(gs_BQKey, Me.Name, "Width", Me.Width)
				gf_SaveRegSetting(gs_BQKey, Me.Name, "Left", Me.Left)
				' State is "0" for normal and "2" for maximized. A minimized close writes no
				' State, so the previously stored value stays.
				gf_SaveRegSetting(gs_BQKey, Me.Name, "State", "0")
			End If
			If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
				gf_SaveRegSetting(gs_BQKey, Me.Name, "State", "2")
			End If
			' CStr of the CheckState enum stores its numeric value (for example "1" when checked).
			' This is written even when unchecked, so the stored flag always matches the choice
			' made on this close.
			gf_SaveRegSetting(gs_BQKey, Me.Name, "chkSaveEmailAddress", CStr(chkSaveEmailAddress.CheckState))
			' The memo checkboxes are saved outside the gate below, one per tab subkey, as "True"
			' or "False" strings from CStr on a Boolean.
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "chkMemoEV", CStr(chkMemoEV.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "chkMemoC", CStr(chkMemoC.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "chkMemoAC", CStr(chkMemoAC.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "chkMemoEC", CStr(chkMemoEC.Checked))
			gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "chkMemoPL", CStr(chkMemoPL.Checked))

			' When the checkbox is unchecked, nothing in this block runs. Values already in the
			' registry from an earlier save are left as they were, not cleared.
			If chkSaveEmailAddress.Checked = True Then
				' The email address and subject fields are saved as their raw text, including an
				' empty string when the box is blank.
				gf_SaveRegSetting(gs_BQKey, Me.Name, "txt_To", txt_To.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name, "Txt_From", Txt_From.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name, "Txt_Subj", Txt_Subj.Text)

				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "ChkEmpVen", CStr(ChkEmpVen.Checked))
				' Each option button in a group gets its own key rather than one selected-index
				' key. Code that restores them must set each button, and the set can hold more
				' than one "True" if stored values disagree.
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptEmployee", CStr(OptEmployee.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptVendor", CStr(OptVendor.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptBothEmpVen", CStr(OptBothEmpVen.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptEmpGrp", CStr(OptEmpGrp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptVenGrp", CStr(OptVenGrp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptAllEmployee", CStr(OptAllEmployee.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptFromEmployee", CStr(OptFromEmployee.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptAllDateEmp", CStr(OptAllDateEmp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptFromDateEmp", CStr(OptFromDateEmp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptAllEmployeeGrp", CStr(OptAllEmployeeGrp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "OptFromEmployeeGrp", CStr(OptFromEmployeeGrp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "ChkSecurity", CStr(ChkSecurity.Checked))
				' Combos are saved by displayed Text, not by an underlying value. A typed entry
				' that is not in the list is stored as typed.
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbemployee1", cmbemployee1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbemployee2", cmbemployee2.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbemployeeGrp1", cmbemployeeGrp1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbemployeeGrp2", cmbemployeeGrp2.Text)
				' Only the date part is kept (.Value.Date drops the time), then formatted by
				' MakeUSDATE. With Option Strict Off, this member access on Value is late-bound,
				' so a Value without a Date member throws here and all later writes are skipped.
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbDateEmployee1", MakeUSDATE(cmbDateEmployee1.Value.Date))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\EmployeeVendor", "cmbDateEmployee2", MakeUSDATE(cmbDateEmployee2.Value.Date))
				' The client-tab checkboxes go to the Client subkey, which the memo checkbox above
				' also uses.
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "ChkClient", CStr(ChkClient.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "ChkClientAddress", CStr(ChkClientAddress.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "ChkClientContact", CStr(ChkClientContact.Checked))

				' These are paired all/from options for the client range, the date range and the
				' state range. The matching combos and date pickers below hold the From and To
				' bounds.
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "OptAllClient", CStr(OptAllClient.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "OptFromClient", CStr(OptFromClient.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "OptAllDateCL", CStr(OptAllDateCL.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "OptFromDateCL", CStr(OptFromDateCL.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "OptAllStateCL", CStr(OptAllStateCL.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "OptFromStateCL", CStr(OptFromStateCL.Checked))

				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "cmbclient1", cmbclient1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "cmbclient2", cmbclient2.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "cmbstatecl1", cmbstatecl1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "cmbstatecl2", cmbstatecl2.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "cmbDateClient1", MakeUSDATE(cmbDateClient1.Value.Date))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Client", "cmbDateClient2", MakeUSDATE(cmbDateClient2.Value.Date))

				' The key strings equal the control names exactly. Renaming a control or key here
				' must be matched wherever these keys are read back.
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "ChkActivity", CStr(ChkActivity.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "optActiivty", CStr(optActiivty.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "optActiivtyGrp", CStr(optActiivtyGrp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptActivityB", CStr(OptActivityB.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptActivityNB", CStr(OptActivityNB.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptActivityBoth", CStr(OptActivityBoth.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptAllActivity", CStr(OptAllActivity.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptFromActivity", CStr(OptFromActivity.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptAllActivityGrp", CStr(OptAllActivityGrp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "OptFromActivityGrp", CStr(OptFromActivityGrp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "cmbActivity1", cmbActivity1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "cmbActivity2", cmbActivity2.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "cmbActivityGrp1", cmbActivityGrp1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Activity", "cmbActivityGrp2", cmbActivityGrp2.Text)

				' The Expenses tab mirrors the Activity layout: a main checkbox, item vs. group
				' options, billable/non-billable/both options, all/from ranges, and two pairs of
				' bound combos.
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "ChkExpense", CStr(ChkExpense.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "optExpense", CStr(optExpense.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "optExpenseGrp", CStr(optExpenseGrp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptExpenseB", CStr(OptExpenseB.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptExpenseNB", CStr(OptExpenseNB.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptExpenseBoth", CStr(OptExpenseBoth.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptAllExpense", CStr(OptAllExpense.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptFromExpense", CStr(OptFromExpense.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptAllExpenseGrp", CStr(OptAllExpenseGrp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "OptFromExpenseGrp", CStr(OptFromExpenseGrp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "cmbexpense1", cmbexpense1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "cmbexpense2", cmbexpense2.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "cmbexpenseGrp1", cmbexpenseGrp1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Expenses", "cmbexpenseGrp2", cmbexpenseGrp2.Text)

				' The Projects tab has the most keys: four range pairs (ID, state, client ID,
				' employee ID), a date range, and a single status combo with no To bound.
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "ChkProject", CStr(ChkProject.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "ChkFSPR", CStr(ChkFSPR.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "ChkESPR", CStr(ChkESPR.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "ChkBPR", CStr(ChkBPR.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllIDPR", CStr(OptAllIDPR.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromIDPR", CStr(OptFromIDPR.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllSPR", CStr(OptAllSPR.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromSPR", CStr(OptFromSPR.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllCIDPR", CStr(OptAllCIDPR.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromCIDPR", CStr(OptFromCIDPR.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllEIDPR", CStr(OptAllEIDPR.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromEIDPR", CStr(OptFromEIDPR.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptAllDatePR", CStr(OptAllDatePR.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "OptFromDatePR", CStr(OptFromDatePR.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbproject1", cmbproject1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbproject2", cmbproject2.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbstate1", cmbstate1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbstate2", cmbstate2.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbcid1", cmbcid1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbcid2", cmbcid2.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbeid1", cmbeid1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "cmbeid2", cmbeid2.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "CmbStatusPR", CmbStatusPR.Text)
				' The project date bounds pass through the same Date-then-MakeUSDATE path as the
				' employee and client dates.
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "CmbDatePR1", MakeUSDATE(CmbDatePR1.Value.Date))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Projects", "CmbDatePR2", MakeUSDATE(CmbDatePR2.Value.Date))

				' Project Control
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "ChkProjCnt", CStr(ChkProjCnt.Checked))
				' The project control sub-options are saved alongside the main checkbox above, in
				' the ProjectControl subkey.
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "ChkPCEmp", CStr(ChkPCEmp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "ChkPCAct", CStr(ChkPCAct.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "ChkPCExp", CStr(ChkPCExp.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "OptAllprojectctn", CStr(OptAllprojectctn.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "OptFromprojectctn", CStr(OptFromprojectctn.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "cmbProjctn1", cmbProjctn1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\ProjectControl", "cmbProjctn2", cmbProjctn2.Text)
				' The Terms tab uses its own subkey: a checkbox, an all/from option pair, and two
				' bound combos.
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Terms", "chkTerms", CStr(chkTerms.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Terms", "OptAllTerms", CStr(OptAllTerms.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Terms", "OptFromTerms", CStr(OptFromTerms.Checked))
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Terms", "cmbTerms1", cmbTerms1.Text)
				gf_SaveRegSetting(gs_BQKey, Me.Name & "\Terms", "cmbTerms2", cmbTerms2.Text)

			End If
			' The dirty flags are reset only after every write above succeeds. If an exception
			' jumps to Catch, they stay set.
			isDirtyClient = False
			isDirtyProject = False
			isDirtyActivity = False
			isDirtyExpense = False
			isDirtyEmpVen = False
			isDirtyProjctn = False
			isDirtyTerms = False
		Catch ex As Exception
			' The exception is passed to the shared handler with the flag True and the eTools
			' window caption. Closing then continues, because e.Cancel is not touched.
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		Finally
			''------------------------------------------------------
			'' Set The Focus to NAvigator Menu Form Once This IS Closed
			''------------------------------------------------------
			frmNavigator.DefInstance.Focus()
			' Clears this form's shared instance reference so the closing form is no longer held
			' through it. Because this is in Finally, it happens even after a failed save.
			DefInstance = Nothing
			' Resets the navigator's first status-bar item to its default text. This runs after
			' focus has moved back to the navigator.
			frmNavigator.DefInstance.StatusStrip1.Items.Item(0).Text = "eTools Navigation Screen"
		End Try
	End Sub
End Class
