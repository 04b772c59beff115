' Keeps the paired from/to range combo boxes on this form in step with their "All" and "From"
' option buttons and dirty flags, switches the send button between email and save-only modes, and
' dispatches the refresh and send actions. Each range has a first and a second combo. Closing
' either dropdown checks the From option when both combos hold text and the All option otherwise.
' Any non-empty pick also sets the dirty flag for its data group: client, activity, expense or
' project. Leaving a first combo strips apostrophes and, if the second combo is blank, copies the
' value across so the range covers one value. Send validates the addresses, creates the data, and
' can add time and expense records from other loaded forms that share the same recipient.
Option Strict Off
Option Explicit On
Partial Public Class frmMainUpdate
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Runs after the first client dropdown closes. The two option tests are complements, so
	''' exactly one option is checked. With "ACME" in cmbclient1 and cmbclient2 blank, OptAllClient
	''' is checked, but isDirtyClient still becomes True because cmbclient1 has text. None of these
	''' handlers ever sets the flag back to False.
	''' </summary>
	Private Sub cmbclient1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbclient1.AfterCloseUp
		Try 
			If cmbclient1.Text.Trim.Length = 0 Or cmbclient2.Text.Trim.Length = 0 Then
				OptAllClient.Checked = True
			End If
			If cmbclient1.Text.Trim.Length <> 0 And cmbclient2.Text.Trim.Length <> 0 Then
				OptFromClient.Checked = True
			End If
			If cmbclient1.Text.Trim.Length <> 0 Then
				isDirtyClient = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' Gives the same option choice as the first-combo handler, written as If/Else. Only the dirty
	''' test differs: it looks at cmbclient2 instead of cmbclient1.
	''' </summary>
	Private Sub cmbclient2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbclient2.AfterCloseUp
		Try 
			If cmbclient1.Text.Trim.Length = 0 Or cmbclient2.Text.Trim.Length = 0 Then
				OptAllClient.Checked = True
			Else
				OptFromClient.Checked = True
			End If
			
			If cmbclient2.Text.Trim.Length <> 0 Then
				isDirtyClient = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' The client-tab state range follows the client pair's rules and sets isDirtyClient, so client
	''' and state edits share one dirty flag.
	''' </summary>
	Private Sub cmbstatecl1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstatecl1.AfterCloseUp
		Try 
			If cmbstatecl1.Text.Trim.Length = 0 Or cmbstatecl2.Text.Trim.Length = 0 Then
				OptAllStateCL.Checked = True
			End If
			If cmbstatecl1.Text.Trim.Length <> 0 And cmbstatecl2.Text.Trim.Length <> 0 Then
				OptFromStateCL.Checked = True
			End If
			If cmbstatecl1.Text.Trim.Length <> 0 Then
				isDirtyClient = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' Removes every apostrophe from the first combo's text, then fills a blank second combo so the
	''' range covers a single value. For example, "N'Y" becomes "NY", cmbstatecl2 is set to "NY",
	''' and OptFromStateCL is checked. A second combo that already has text is left unchanged, and
	''' no dirty flag is set here.
	''' </summary>
	Private Sub cmbstatecl1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstatecl1.Leave
		cmbstatecl1.Text = cmbstatecl1.Text.Replace("'", "")
		If cmbstatecl1.Text.Trim <> "" And (cmbstatecl2.Text.Trim = "") Then
			cmbstatecl2.Text = cmbstatecl1.Text.Trim
			OptFromStateCL.Checked = True
		End If
	End Sub
	
	''' <summary>
	''' Uses the same rules as cmbclient2's handler, applied to the state pair, and also marks
	''' isDirtyClient.
	''' </summary>
	Private Sub cmbstatecl2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstatecl2.AfterCloseUp
		Try 
			If cmbstatecl1.Text.Trim.Length = 0 Or cmbstatecl2.Text.Trim.Length = 0 Then
				OptAllStateCL.Checked = True
			Else
				OptFromStateCL.Checked = True
			End If
			If cmbstatecl2.Text.Trim.Length <> 0 Then
				isDirtyClient = True
			End If
			
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' Closing either client date picker checks the date-range option and marks the client group
	''' dirty every time, whether or not the date changed.
	''' </summary>
	Private Sub cmbDateClient1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDateClient1.CloseUp
		OptFromDateCL.Checked = True
		isDirtyClient = True
	End Sub
	
	Private Sub cmbDateClient2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDateClient2.CloseUp
		OptFromDateCL.Checked = True
		isDirtyClient = True
	End Sub
	
	''' <summary>
	''' Toggles between emailing and saving only. Checking the box disables the address, subject and
	''' save-address inputs and relabels the button "&amp;Save"; unchecking restores them with
	''' "&amp;Send". The ampersand makes the following letter the button's keyboard access key.
	''' </summary>
	Private Sub chkSkipEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSkipEmail.Click
		
		Try 
			' The current image is kept so it can be disposed only after the new one is assigned,
			' which means the button never holds a disposed image.
			Dim oldImage As Image = cmdSend.Image
			If chkSkipEmail.CheckState = System.Windows.Forms.CheckState.Checked Then 'Checked
				txt_To.Enabled = False
				Txt_From.Enabled = False
				Txt_Subj.Enabled = False
				chkSaveEmailAddress.Enabled = False
                cmdSend.Text = "&Save"
                ' The icon is loaded from the Misc folder under AppPath on each click. If the file
                ' is missing, Image.FromFile throws; the text and enabled changes above have
                ' already been applied, and the error goes to gp_ExceptionHandler.
                cmdSend.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "save.gif"))
			Else
				txt_To.Enabled = True
				Txt_From.Enabled = True
				Txt_Subj.Enabled = True
				chkSaveEmailAddress.Enabled = True
                cmdSend.Text = "&Send"
                cmdSend.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "email.gif"))
			End If
			If oldImage IsNot Nothing Then oldImage.Dispose()
			' DoEvents lets pending messages run so the button repaints with its new text and
			' image immediately.
			System.Windows.Forms.Application.DoEvents()
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' The activity range follows the client pair's rules but marks isDirtyActivity.
	''' </summary>
	Private Sub cmbActivity1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity1.AfterCloseUp
		Try 
			If cmbActivity1.Text.Trim.Length = 0 Or cmbActivity2.Text.Trim.Length = 0 Then
				OptAllActivity.Checked = True
			End If
			If cmbActivity1.Text.Trim.Length <> 0 And cmbActivity2.Text.Trim.Length <> 0 Then
				OptFromActivity.Checked = True
			End If
			If cmbActivity1.Text.Trim.Length <> 0 Then
				isDirtyActivity = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' Same as the state Leave handler, for activity codes: strip apostrophes from the first combo,
	''' copy it into a blank cmbActivity2, and check OptFromActivity.
	''' </summary>
	Private Sub cmbActivity1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity1.Leave
		cmbActivity1.Text = cmbActivity1.Text.Replace("'", "")
		If cmbActivity1.Text.Trim <> "" And (cmbActivity2.Text.Trim = "") Then
			cmbActivity2.Text = cmbActivity1.Text.Trim
			OptFromActivity.Checked = True
		End If
	End Sub
	
	''' <summary>
	''' The If/Else below decides the final option. If either combo is blank, OptAllActivity ends up
	''' checked.
	''' </summary>
	Private Sub cmbActivity2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity2.AfterCloseUp
		Try 
			
			OptFromActivity.Checked = True
			If cmbActivity1.Text.Trim.Length = 0 Or cmbActivity2.Text.Trim.Length = 0 Then
				OptAllActivity.Checked = True
			Else
				OptFromActivity.Checked = True
			End If
			
			If cmbActivity2.Text.Trim.Length <> 0 Then
				isDirtyActivity = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' The expense range follows the client pair's rules but marks isDirtyExpense.
	''' </summary>
	Private Sub cmbexpense1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpense1.AfterCloseUp
		Try 
			If cmbexpense1.Text.Trim.Length = 0 Or cmbexpense2.Text.Trim.Length = 0 Then
				OptAllExpense.Checked = True
			End If
			If cmbexpense1.Text.Trim.Length <> 0 And cmbexpense2.Text.Trim.Length <> 0 Then
				OptFromExpense.Checked = True
			End If
			If cmbexpense1.Text.Trim.Length <> 0 Then
				isDirtyExpense = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' Strips apostrophes from cmbexpense1 and copies its trimmed text into a blank cmbexpense2, so
	''' typing "T10" and tabbing away gives the range T10 to T10.
	''' </summary>
	Private Sub cmbexpense1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpense1.Leave
		cmbexpense1.Text = cmbexpense1.Text.Replace("'", "")
		If cmbexpense1.Text.Trim <> "" And (cmbexpense2.Text.Trim = "") Then
			cmbexpense2.Text = cmbexpense1.Text.Trim
			OptFromExpense.Checked = True
		End If
	End Sub
	
	Private Sub cmbexpense2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpense2.AfterCloseUp
		Try 
			If cmbexpense1.Text.Trim.Length = 0 Or cmbexpense2.Text.Trim.Length = 0 Then
				OptAllExpense.Checked = True
			Else
				OptFromExpense.Checked = True
			End If
			If cmbexpense2.Text.Trim.Length <> 0 Then
				isDirtyExpense = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' Project-tab ID range. The project tab's ID, state, cid and eid ranges and its date pickers
	''' all set the single flag isDirtyProject.
	''' </summary>
	Private Sub cmbproject1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbproject1.AfterCloseUp
		Try 
			If cmbproject1.Text.Trim.Length = 0 Or cmbproject2.Text.Trim.Length = 0 Then
				OptAllIDPR.Checked = True
			End If
			If cmbproject1.Text.Trim.Length <> 0 And cmbproject2.Text.Trim.Length <> 0 Then
				OptFromIDPR.Checked = True
			End If
			If cmbproject1.Text.Trim.Length <> 0 Then
				isDirtyProject = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' Follows the same apostrophe-stripping and copy-forward rule as the other Leave handlers, for
	''' the project ID pair.
	''' </summary>
	Private Sub cmbproject1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbproject1.Leave
		cmbproject1.Text = cmbproject1.Text.Replace("'", "")
		If cmbproject1.Text.Trim <> "" And cmbproject2.Text.Trim = "" Then
			cmbproject2.Text = cmbproject1.Text.Trim
			OptFromIDPR.Checked = True
		End If
	End Sub
	
	Private Sub cmbproject2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbproject2.AfterCloseUp
		Try 
			If cmbproject1.Text.Trim.Length = 0 Or cmbproject2.Text.Trim.Length = 0 Then
				OptAllIDPR.Checked = True
			Else
				OptFromIDPR.Checked = True
			End If
			If cmbproject2.Text.Trim.Length <> 0 Then
				isDirtyProject = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' The project-tab state range uses OptAllSPR and OptFromSPR and feeds isDirtyProject.
	''' </summary>
	Private Sub cmbstate1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstate1.AfterCloseUp
		Try 
			If cmbstate1.Text.Trim.Length = 0 Or cmbstate2.Text.Trim.Length = 0 Then
				OptAllSPR.Checked = True
			End If
			If cmbstate1.Text.Trim.Length <> 0 And cmbstate2.Text.Trim.Length <> 0 Then
				OptFromSPR.Checked = True
			End If
			If cmbstate1.Text.Trim.Length <> 0 Then
				isDirtyProject = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' Copies cmbstate1 into a blank cmbstate2 after removing apostrophes, then checks OptFromSPR.
	''' </summary>
	Private Sub cmbstate1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstate1.Leave
		cmbstate1.Text = cmbstate1.Text.Replace("'", "")
		If cmbstate1.Text.Trim <> "" And (cmbstate2.Text.Trim = "") Then
			cmbstate2.Text = cmbstate1.Text.Trim
			OptFromSPR.Checked = True
		End If
	End Sub
	
	Private Sub cmbstate2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstate2.AfterCloseUp
		Try 
			If cmbstate1.Text.Trim.Length = 0 Or cmbstate2.Text.Trim.Length = 0 Then
				OptAllSPR.Checked = True
			Else
				OptFromSPR.Checked = True
			End If
			If cmbstate2.Text.Trim.Length <> 0 Then
				isDirtyProject = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' The cid range follows the same two-combo rules and marks the project group dirty.
	''' </summary>
	Private Sub cmbcid1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcid1.AfterCloseUp
		Try 
			If cmbcid1.Text.Trim.Length = 0 Or cmbcid2.Text.Trim.Length = 0 Then
				OptAllCIDPR.Checked = True
			End If
			If cmbcid1.Text.Trim.Length <> 0 And cmbcid2.Text.Trim.Length <> 0 Then
				OptFromCIDPR.Checked = True
			End If
			If cmbcid1.Text.Trim.Length <> 0 Then
				isDirtyProject = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' Strips apostrophes from cmbcid1 and, if cmbcid2 is blank, copies the value across and checks
	''' OptFromCIDPR.
	''' </summary>
	Private Sub cmbcid1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcid1.Leave
		cmbcid1.Text = cmbcid1.Text.Replace("'", "")
		If cmbcid1.Text.Trim <> "" And cmbcid2.Text.Trim = "" Then
			cmbcid2.Text = cmbcid1.Text.Trim
			OptFromCIDPR.Checked = True
		End If
	End Sub
	
	''' <summary>
	''' The Handles clause binds this to cmbeid2, so its position before the cmbcid2 handler has no
	''' effect on behaviour. It uses the If/Else form of the option rule.
	''' </summary>
	Private Sub cmbeid2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbeid2.AfterCloseUp
		Try 
			If cmbeid1.Text.Trim.Length = 0 Or cmbeid2.Text.Trim.Length = 0 Then
				OptAllEIDPR.Checked = True
			Else
				OptFromEIDPR.Checked = True
			End If
			If cmbeid2.Text.Trim.Length <> 0 Then
				isDirtyProject = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' Written with two separate Ifs rather than If/Else, but the conditions are complements, so
	''' the option chosen is the same as in the other second-combo handlers.
	''' </summary>
	Private Sub cmbcid2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcid2.AfterCloseUp
		Try 
			If cmbcid1.Text.Trim.Length = 0 Or cmbcid2.Text.Trim.Length = 0 Then
				OptAllCIDPR.Checked = True
			End If
			If cmbcid1.Text.Trim.Length <> 0 And cmbcid2.Text.Trim.Length <> 0 Then
				OptFromCIDPR.Checked = True
			End If
			If cmbcid2.Text.Trim.Length <> 0 Then
				isDirtyProject = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' The eid range follows the same rules as the other first combos and marks isDirtyProject.
	''' </summary>
	Private Sub cmbeid1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbeid1.AfterCloseUp
		Try 
			If cmbeid1.Text.Trim.Length = 0 Or cmbeid2.Text.Trim.Length = 0 Then
				OptAllEIDPR.Checked = True
			End If
			If cmbeid1.Text.Trim.Length <> 0 And cmbeid2.Text.Trim.Length <> 0 Then
				OptFromEIDPR.Checked = True
			End If
			If cmbeid1.Text.Trim.Length <> 0 Then
				isDirtyProject = True
			End If
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
		End Try
	End Sub
	
	''' <summary>
	''' Strips apostrophes from cmbeid1, then copies its trimmed text into a blank cmbeid2 and
	''' checks OptFromEIDPR.
	''' </summary>
	Private Sub cmbeid1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbeid1.Leave
		cmbeid1.Text = cmbeid1.Text.Replace("'", "")
		If cmbeid1.Text.Trim <> "" And (cmbeid2.Text.Trim = "") Then
			cmbeid2.Text = cmbeid1.Text.Trim
			OptFromEIDPR.Checked = True
		End If
	End Sub
	
	''' <summary>
	''' Closing either project date picker always checks OptFromDatePR and marks the project group
	''' dirty.
	''' </summary>
	Private Sub CmbDatePR1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbDatePR1.CloseUp
		OptFromDatePR.Checked = True
		isDirtyProject = True
	End Sub
	
	Private Sub CmbDatePR2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbDatePR2.CloseUp
		OptFromDatePR.Checked = True
		isDirtyProject = True
	End Sub
	
	''' <summary>
	''' On Error Resume Next discards any run-time error from gp_ddkeyup, so key handling never
	''' reaches gp_ExceptionHandler. Each combo passes itself along with the key event.
	''' </summary>
	Private Sub cmbActivity1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbActivity1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbActivity1)
	End Sub
	
	Private Sub cmbexpense1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbexpense1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbexpense1)
	End Sub
	
	Private Sub cmbexpense2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbexpense2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbexpense2)
	End Sub
	
	''' <summary>
	''' Uses the same KeyUp wiring as above. All sixteen range combos, both ends of all eight
	''' ranges, forward their key events this way.
	''' </summary>
	Private Sub cmbActivity2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbActivity2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbActivity2)
	End Sub
	
	Private Sub cmbclient1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbclient1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbclient1)
	End Sub
	
	Private Sub cmbstatecl2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbstatecl2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbstatecl2)
	End Sub
	
	Private Sub cmbstatecl1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbstatecl1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbstatecl1)
	End Sub
	
	Private Sub cmbclient2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbclient2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbclient2)
	End Sub
	
	Private Sub cmbproject1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbproject1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbproject1)
	End Sub
	
	Private Sub cmbproject2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbproject2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbproject2)
	End Sub
	
	Private Sub cmbstate1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbstate1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbstate1)
	End Sub
	
	Private Sub cmbstate2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbstate2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbstate2)
	End Sub
	
	Private Sub cmbcid1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbcid1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbcid1)
	End Sub
	
	Private Sub cmbeid2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbeid2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbeid2)
	End Sub
	
	Private Sub cmbcid2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbcid2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbcid2)
	End Sub
	
	''' <summary>
	''' The last of the KeyUp forwarders; it passes cmbeid1 to gp_ddkeyup.
	''' </summary>
	Private Sub cmbeid1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbeid1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbeid1)
	End Sub
	
	''' <summary>
	''' Rebuilds the query for whichever tab is showing by passing a short code to
	''' fp_BuildSQLString.
	''' </summary>
	Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		Try 
			
			' The tab's Key must match one of these strings exactly. Any other key matches no
			' case, so nothing is rebuilt and no error is raised.
			Select Case UltraTabControl1.SelectedTab.Key
				Case "Client List"
					fp_BuildSQLString("CLIENT")
				Case "Employee/Vendor"
					fp_BuildSQLString("EmpVen")
				Case "Project List"
					fp_BuildSQLString("PROJ")
				Case "Project Control"
					fp_BuildSQLString("Projctn")
				Case "Activity Codes"
					fp_BuildSQLString("ACTIVITY")
				Case "Expense Codes"
					fp_BuildSQLString("EXP")
				Case "Terms"
					fp_BuildSQLString("Terms")
			End Select
			
			
		Catch ex As System.Exception
			gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
		Finally
			' The Finally block restores the default cursor even when the build throws.
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End Try
		
	End Sub
	
	''' <summary>
	''' Runs in both send and save modes. The data is always created first; the email-only follow-up
	''' prompts are skipped in save mode.
	''' </summary>
	Private Sub cmdSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSend.Click
		' bl_Continue3 tracks whether the time-entry form can join this send, and bl_Continue1
		' tracks the expense form. Both start as False.
		Dim bl_Continue3 As Boolean
		Dim bl_Continue1 As Boolean
		Try 
			
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			
			' In email mode, both From and To must be non-blank after trimming; save mode skips
			' this check. Exit Sub inside the Try still runs the Finally, so the cursor is reset.
			If chkSkipEmail.CheckState = System.Windows.Forms.CheckState.Unchecked And (Txt_From.Text.Trim = "" Or txt_To.Text.Trim = "") Then
				System.Windows.Forms.MessageBox.Show("Email From and To cannot be blank", "Information", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
				Exit Sub
			End If
			
			
			'check email address TIME============================================
			If IsLoaded_frmMainTime Then
				' The time form qualifies only if it is loaded, its send button is enabled, its
				' own skip box is unchecked, and its To matches this one after trimming and
				' uppercasing. For example, " Sales " and "SALES" match.
				If frmMaintime.DefInstance.cmdSend.Enabled And frmMaintime.DefInstance.chkSkipEmail.CheckState = System.Windows.Forms.CheckState.Unchecked Then
					If frmMaintime.DefInstance.txt_To.Text.Trim.ToUpper = txt_To.Text.Trim.ToUpper Then
						bl_Continue3 = True
					End If
				End If
			End If
			
			'check email address EXPENSE============================================
			
			If IsLoaded_frmMainExpense Then
				' Applies the same four conditions to the expense form, setting bl_Continue1.
				If frmMainExpense.DefInstance.cmdSend.Enabled And frmMainExpense.DefInstance.chkSkipEmail.CheckState = System.Windows.Forms.CheckState.Unchecked Then
					If frmMainExpense.DefInstance.txt_To.Text.Trim.ToUpper = txt_To.Text.Trim.ToUpper Then
						bl_Continue1 = True
					End If
				End If
			End If
			
			' These two calls run in both modes. In save mode they are the whole action, because
			' the method returns right after them.
			gp_FillTermsANDCurrencyDataTables(0)
			gp_CreateOther(DefInstance)
			
			If chkSkipEmail.CheckState = System.Windows.Forms.CheckState.Checked Then
				Exit Sub
			End If
			
			' The expense prompt appears before the time prompt, and each is answered
			' independently. The question uses element 0 of that form's custom label array, and
			' only a Yes creates the extra records.
			If bl_Continue1 = True Then
				If System.Windows.Forms.MessageBox.Show("Do you like to send " & gs_ExpenseLog_CusLabels(0) & " records too?", "Question", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
					gp_CreateExp(frmMainExpense.DefInstance)
				End If
			End If
			
			
			If bl_Continue3 = True Then
				If System.Windows.Forms.MessageBox.Show("Do you like to send " & gs_TimeEntry_CusLabels(0) & " records too?", "Question", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
					gp_CreateTE(frmMaintime.DefInstance)
				End If
			End If
			
		Catch ex As System.Exception
			' Errors from validation, creation or the prompts all end here, and the Finally block
			' then restores the cursor.
			gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
		Finally
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End Try
	End Sub
End Class
