' Restores the Receive form's saved choices when it loads, and clears its loaded flag when the
' Close button is pressed. The Load handler reads each control's state from settings through
' gf_GetRegSetting: per-form values under Me.Name, and shared ones under "GENERAL" and
' "FrmStartup". Folders come first, then the duplicate and copy options for the two data kinds,
' then the per-record option groups, then the update and download schedule. If automatic download
' is checked, the load ends by calling ReceiveData and then applying custom labels. The wait
' cursor set at the start is restored in Finally, and usage tracking starts once loading finishes,
' whether or not an exception was handled.
Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts usage tracking under the form's name if the global instrumentation object exists;
    ''' when it is Nothing, closing does nothing here.
    ''' </summary>
    Private Sub frmeToolsReceive_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
    End Sub
	Private Sub frmeToolsReceive_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		' Holds raw setting text that is checked for blank or parsed before it is applied to a
		' control.
		Dim result As String
		
		Try
			
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Raised before any setting is read, so the flag is already set while the rest of the
            ' load runs, even if a later step throws.
            IsLoaded_frmMainReceive = True
            gp_SetTabs(UltraTabControl1)
            gp_SetTabs(UltraTabControl2)

			' The stored value is converted implicitly to a Boolean; the default "0" leaves the
			' box unchecked.
			If gf_GetRegSetting(gs_BQKey, Me.Name, "Chkfollocation", "0") Then
				chkfollocation.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkfollocation.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			
			If chkfollocation.CheckState = System.Windows.Forms.CheckState.Checked Then
                ' When the shared folder is in use, gs_DllPath comes from the GENERAL section and
                ' is shown in txtAutoFolder; otherwise it is the application's startup folder and
                ' the text box is cleared.
                gs_DllPath = gf_GetRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC", "")
                txtAutoFolder.Text = gs_DllPath
            Else
                gs_DllPath = Application.StartupPath
                txtAutoFolder.Text = ""
			End If
			If chkfollocation.CheckState = System.Windows.Forms.CheckState.Checked Then
				' A blank shared folder leaves Dir1 on whatever path it already had instead of
				' assigning an empty path.
				If Trim(gs_DllPath) <> "" Then
					Dir1.Path = gs_DllPath
				End If
			Else
				' This key uses the trimmed, upper-cased form name, unlike most other settings
				' here, which use Me.Name unchanged. For example, with no saved "Dir1" value, Dir1
				' falls back to the startup folder.
				result = gf_GetRegSetting(gs_BQKey, Me.Name.Trim().ToUpper(), "Dir1", "")
				If Trim(result) <> "" Then
					Dir1.Path = result
				Else
					Dir1.Path = System.Windows.Forms.Application.StartupPath
				End If
			End If
			If chkfollocation.CheckState = System.Windows.Forms.CheckState.Checked Then
				If Trim(gs_DllPath) <> "" Then
					File1.Path = gs_DllPath
				End If
			Else
				' File1 follows the same rules as Dir1 but reads its own "File1" key, so the two
				' can point at different folders.
				result = gf_GetRegSetting(gs_BQKey, Me.Name.Trim().ToUpper(), "File1", "")
				If Trim(result) <> "" Then
					File1.Path = result
				Else
					File1.Path = System.Windows.Forms.Application.StartupPath
				End If
			End If
			
			' The database folder is kept in fs_dbdir and displayed; the Catch block resets this
			' text to gs_DBDir when a path is not found.
			fs_dbdir = gs_DBDir
			
			txtBQFile.Text = fs_dbdir
			
			' The defaults favour overwriting duplicates rather than creating new records when no
			' setting has been saved yet.
			chkDupeTEoverwrite.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "chkDupeTEoverwrite", "1")
			
			chkDupeTENew.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "chkDupeTENew", "0")
			
			optTENoCopy.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "optTENoCopy", "1")
			optTECopy.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "optTECopy", "0")
			optTEAskCopy.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "optTEAskCopy", "0")
			
			'receive data interfaces check boxes are remembered
			result = gf_GetRegSetting(gs_BQKey, Me.Name, "chkTEDupe", "1")
			' Val reads the leading number of the text, so "1" gives True, while "0", an empty
			' string or non-numeric text gives 0 and so False, without throwing.
			chkTEDupe.Checked = CBool(Val(result))
			
			
			' DupeTEUncheck can only be used while chkTEDupe is unchecked.
			If chkTEDupe.Checked = True Then
				DupeTEUncheck.Enabled = False
			Else
				DupeTEUncheck.Enabled = True
			End If
			
			chkDupeEEOverwrite.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "chkDupeEEOverwrite", "1")
			chkDupeEENew.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "chkDupeEENew", "0")
			
			optELNoCopy.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "optELNoCopy", "1")
			optELCopy.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "optELCopy", "0")
			optELAskCopy.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "optELAskCopy", "0")
			
			'receive data interfaces check boxes are remembered
			result = gf_GetRegSetting(gs_BQKey, Me.Name, "chkELDupe", "1")
			' Same Val/CBool parsing as chkTEDupe, so any non-numeric saved text reads as
			' unchecked.
			chkELDupe.Checked = CBool(Val(result))
			
			' Mirrors the TE rule: DupeEEUncheck is enabled only while chkELDupe is unchecked.
			If chkELDupe.Checked = True Then
				DupeEEUncheck.Enabled = False
			Else
				DupeEEUncheck.Enabled = True
			End If
			
			
			' For each record kind the ABO option defaults to "1" and the other two to "0", so a
			' first run selects ABO unless a setting was saved.
			OptProjectNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptProjectNO", "0")
			OptProjectABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptProjectABO", "1")
			OptProjectO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptProjectO", "0")
			
			OptClientNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptClientNO", "0")
			OptClientABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptClientABO", "1")
			OptClientO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptClientO", "0")
			
			OptCliConNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptCliConNO", "0")
			OptCliConABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptCliConABO", "1")
			OptCliConO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptCliConO", "0")
			
			OptActivityNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptActivityNO", "0")
			OptActivityABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptActivityABO", "1")
			OptActivityO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptActivityO", "0")


            '@@@@@@@@@@@@@@@@@@@TERM@@@@@@@@@@@@@@@@@@

            OptTermOET.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptTermOET", "0")
            OptTermABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptTermABO", "1")
            OptTermDNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptTermDNO", "0")
            OptTermDNCT.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptTermDNCT", "0")
            ' Two of the six term options default to "1" (ABO and CTI), unlike the groups above
            ' that have one default.
            OptTermCTI.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptTermCTI", "1")
            OptTermABC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptTermABC", "0")

            '@@@@@@@@@@@@@@@@@@@@@CUURENCY@@@@@@@@@@@@@@@@@@@
            OptCurrencyDNCC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptCurrencyDNCC", "0")
            OptCurrencyCCI.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptCurrencyCCI", "1")
            OptCurrencyABC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptCurrencyABC", "0")

            '@@@@@@@@@@@@@@@@@@EXPENSE@@@@@@@@@@@@@@@@@@@@@@@

            OptExpenseNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptExpenseNO", "0")
            OptExpenseABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptExpenseABO", "1")
            OptExpenseO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptExpenseO", "0")


            '@@@@@@@@@@@@@@@@@@MISC CODES@@@@@@@@@@@@@@@@@@@
            OptMCNC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptMCNC", "0")
            OptMCABC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptMCABC", "0")
            ' Misc codes default to the C option rather than ABC.
            OptMCC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptMCC", "1")

            'Misc Expenses 

            OptMENC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptMENC", "0")
            OptMEABC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptMEABC", "0")
            OptMEC.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptMEC", "1")

            'Financee Sets
            OptFSO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptFSO", "0")
            OptFSABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptFSABO", "1")
            OptFSNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptFSNO", "0")


            '@@@@@@@@@@@@@@@@@@EMPLOYEE FS@@@@@@@@@@@@@@@@@@@
            OptEFSO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptEFSO", "0")
            OptEFSABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptEFSABO", "1")
            OptEFSNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptEFSNO", "0")

            '@@@@@@@@@@@@@@@@@@BUDGET FS@@@@@@@@@@@@@@@@@@@
            OptBudgetO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptBudgetO", "0")
            OptBudgetABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptBudgetABO", "1")
            OptBudgetNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptBudgetNO", "0")

            '@@@@@@@@@@@@@@@@@@@projection/project Menu/PROJECT@@@@@@@@@@@@@@@
            OptProjctnO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptProjctnO", "0")
            OptProjctnABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptProjctnABO", "1")
            OptProjctnNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptProjctnNO", "0")


            '@@@@@@@@@@@@@@@@@@@Employee@@@@@@@@@@@@@@@
            OptEmployeeO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptEmployeeO", "0")
            OptEmployeeABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptEmployeeABO", "1")
            OptEmployeeNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptEmployeeNO", "0")

            'Security
            OptSecurityO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptSecurityO", "0")
            OptSecurityABO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptSecurityABO", "1")
            OptSecurityNO.Checked = gf_GetRegSetting(gs_BQKey, Me.Name, "OptSecurityNO", "0")


            ' A read-only text box is given a white background so it does not look disabled.
            If txtBQFile.ReadOnly = True Then
                txtBQFile.BackColor = System.Drawing.Color.White
            End If
            '@@@@@@@@@@@@@@@@@@@@@@@@@@
			
			If gf_GetRegSetting(gs_BQKey, Me.Name, "ChkDelete1", "1") Then
				ChkDelete.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				ChkDelete.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			
			If gf_GetRegSetting(gs_BQKey, Me.Name, "ChkDelete2", "1") Then
				ChkDelete2.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				ChkDelete2.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			
			
			' CDbl throws on non-numeric text; the Catch then reports it and skips every later
			' step, including the auto download. Only a value equal to 1 checks the box, so "2"
			' leaves it unchecked.
			If CDbl(gf_GetRegSetting(gs_BQKey, "GENERAL", "Auto_Update", "0")) = 1 Then
				chkAutoUpdate.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkAutoUpdate.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			If CDbl(gf_GetRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", "0")) = 1 Then
				chkAutoUpdateLoc.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkAutoUpdateLoc.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			' Blank by default; the folder text is shown exactly as saved.
			txtAutoUpdatefolder.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", "")
			If CDbl(gf_GetRegSetting(gs_BQKey, "GENERAL", "Automatically_Download", "0")) = 1 Then
				ChkADData.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				ChkADData.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			' DOWNLOAD_NEVER takes precedence and clears all three schedule boxes. If neither it
			' nor CHECK_EMAIL converts to True, the boxes keep their designer state.
			If gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_NEVER", "False") Then
				chkOnExit.Checked = False
				chkOnStartup.Checked = False
				ChkMinutes.Checked = False
			ElseIf gf_GetRegSetting(gs_BQKey, "FrmStartup", "CHECK_EMAIL", "False") Then 
				' Compared upper-cased, so "True", "TRUE" or "true" all check the box, and any
				' other text unchecks it.
				If UCase(gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_EXIT", "False")) = "TRUE" Then
					chkOnExit.Checked = True
				Else
					chkOnExit.Checked = False
				End If
				If UCase(gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_STARTUP", "False")) = "TRUE" Then
					chkOnStartup.Checked = True
				Else
					chkOnStartup.Checked = False
				End If
				If UCase(gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", "")) = "TRUE" Then
					ChkMinutes.Checked = True
				Else
					ChkMinutes.Checked = False
				End If
			End If
			
			
			
			' Plain text comparison, so only exactly "1" checks the box; "1.0" or " 1" do not.
			If gf_GetRegSetting(gs_BQKey, "GENERAL", "AskMe", "0") = "1" Then
				ChkAskMe.Checked = True
			Else
				ChkAskMe.Checked = False
			End If
			' Copied from the navigator form's default instance rather than from settings.
			txtnotifymin.Text = frmNavigator.DefInstance.txtNotifyMinutes.Text
			
			'Call Receive Data if Activated/ or Auto Download
			If ChkADData.CheckState = System.Windows.Forms.CheckState.Checked Then
				' Runs after every setting above is restored, so the download sees the saved
				' choices.
				Call ReceiveData("Download", False)
			End If
            ' Applied last, after the optional download, so custom label text is set whether or
            ' not the download ran.
            fp_CustomLabelsOnToolsReceiveLoad()

		Catch excep As System.Exception
			' Both branches report the error; the "Path not found:" case also puts the database
			' folder back into txtBQFile.
			If InStr(excep.Message, "Path not found:") <> 0 Then
				gp_ExceptionHandler(excep, True, "BillQuick eTools 2008")
				txtBQFile.Text = gs_DBDir
			Else
				gp_ExceptionHandler(excep, True, "BillQuick eTools 2008")
			End If
		Finally
			' Restores the normal cursor on both success and failure.
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End Try
        ' Outside the Try, so it runs even after a handled exception during load.
        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
    End Sub
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Try
			' The loaded flag is cleared only after Close returns without throwing. An exception
			' skips the assignment and is discarded by the empty Catch.
			Me.Close()
			
			
			IsLoaded_frmMainReceive = False
			
		Catch excep As System.Exception
			
		End Try
	End Sub
	
End Class
