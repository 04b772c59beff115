Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

#Region " Receive Data tab "

    ''' <summary>
    ''' Receives every selected file in turn by its kind: .te time entries, .el expense entries and
    ''' .ot other data. A file that already carries the "FILE PREVIOUSLY IMPORTED" marker is
    ''' refused. Each file is selected on its own while it is received, since the receivers remove
    ''' the selected entry when the user deletes the file.
    ''' </summary>
    Private Sub cmdreceive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdreceive.Click
        Dim ls_Files As New List(Of String)
        Dim ls_File As String
        Dim ls_Contents As String
        Dim ls_Path As String

        Try
            If File1.SelectedItems.Count = 0 Then
                MessageBox.Show("Please select the eTools file(s) to receive.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The names are copied first: receiving a file can delete it and change the list.
            For Each lo_Item As Object In File1.SelectedItems
                ls_Files.Add(CStr(lo_Item))
            Next

            For Each ls_File In ls_Files
                ls_Path = File1.Path
                If VB.Right(ls_Path, 1) <> "\" Then ls_Path = ls_Path & "\"
                ls_Path = ls_Path & ls_File
                If Not IO.File.Exists(ls_Path) Then Continue For

                ls_Contents = IO.File.ReadAllText(ls_Path, System.Text.Encoding.Default)
                If InStr(ls_Contents, "FILE PREVIOUSLY IMPORTED") > 0 Then
                    MessageBox.Show("The file " & ls_File & " has already been received into a database." & vbCrLf & "It is not received again.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Continue For
                End If

                File1.ClearSelected()
                File1.SelectedIndex = File1.Items.IndexOf(ls_File)

                Select Case LCase(VB.Right(ls_File, 3))
                    Case ".te"
                        fp_ReceiveTime(ls_File)
                    Case ".el"
                        fp_ReceiveExpenseLog(ls_File)
                    Case ".ot"
                        ' Terms and currencies are matched by name against this database's
                        ' lists, so they are loaded before the file is read.
                        gp_FillTermsANDCurrencyDataTables(0)
                        fp_ReceiveeUpdate(ls_File)
                End Select
            Next

            File1.Refresh()

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected files from the folder after the user confirms.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim ls_Files As New List(Of String)
        Dim ls_Path As String

        Try
            If File1.SelectedItems.Count = 0 Then
                MessageBox.Show("Please select the eTools file(s) to delete.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If MessageBox.Show("Would you like to Delete the selected File(s)?", "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Exit Sub
            End If

            For Each lo_Item As Object In File1.SelectedItems
                ls_Files.Add(CStr(lo_Item))
            Next

            For Each ls_File As String In ls_Files
                ls_Path = File1.Path
                If VB.Right(ls_Path, 1) <> "\" Then ls_Path = ls_Path & "\"
                IO.File.Delete(ls_Path & ls_File)
            Next

            txtPreview.Text = ""
            File1.Refresh()

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the header of the selected file in the preview box, one header field a line, and
    ''' says when the file has been received before.
    ''' </summary>
    Private Sub File1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles File1.SelectedIndexChanged
        Dim ls_Path As String
        Dim ls_Contents As String
        Dim li_End As Integer

        Try
            If File1.SelectedIndex = -1 Then Exit Sub

            ls_Path = File1.Path
            If VB.Right(ls_Path, 1) <> "\" Then ls_Path = ls_Path & "\"
            ls_Path = ls_Path & CStr(File1.Items(File1.SelectedIndex))
            If Not IO.File.Exists(ls_Path) Then Exit Sub

            ls_Contents = IO.File.ReadAllText(ls_Path, System.Text.Encoding.Default)
            li_End = InStr(ls_Contents, "END OF HEADER DATA")
            If li_End = 0 Then
                txtPreview.Text = "Corrupt File! Please delete..."
                Exit Sub
            End If

            txtPreview.Text = VB.Left(ls_Contents, li_End - 1).Trim.Replace(vbTab, vbCrLf)
            If InStr(ls_Contents, "FILE PREVIOUSLY IMPORTED") > 0 Then
                txtPreview.Text = txtPreview.Text & vbCrLf & "FILE PREVIOUSLY IMPORTED"
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Downloads the eTools mail attachments, as the navigator's Download item does.
    ''' </summary>
    Private Sub btndownloadmail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btndownloadmail.Click
        ReceiveData("Download", False)
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Try
            gp_ShowHelp(1, Me)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick another company file. fp_OpenAccessDB shows the file dialog, which
    ''' writes the choice into txtBQFile, and opens the file.
    ''' </summary>
    Private Sub cmdbrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdbrowse.Click
        Try
            fp_OpenAccessDB()
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' fp_OpenAccessDB compares fs_dbdir, the file shown here, with the open one.
    ''' </summary>
    Private Sub txtBQFile_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBQFile.TextChanged
        fs_dbdir = txtBQFile.Text
    End Sub

#End Region

#Region " Tabs "

    ''' <summary>
    ''' Shows the tab in the navigator's status bar and marks its item in the navigator's Receive
    ''' Data group. The file list is read again when the Receive Data tab comes up, so files
    ''' downloaded meanwhile appear.
    ''' </summary>
    Private Sub UltraTabControl1_SelectedTabChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged
        Dim ls_Item As String = ""
        Try
            If Not Me.Created Then Exit Sub

            fp_ShowTabInStatus(UltraTabControl1.SelectedTab.Text)

            Select Case UltraTabControl1.SelectedTab.Key
                Case "Receive Data"
                    ls_Item = "mnuReceiveEmail"
                    File1.Refresh()
                Case "Download Settings and Options"
                    ls_Item = "mnuEmailSettings"
                Case "Rules"
                    ls_Item = "mnuReceiveRules"
            End Select
            If ls_Item <> "" Then
                frmNavigator.DefInstance.UltraExplorerBar1.Groups("ReceiveData").Items(ls_Item).Active = True
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
        End Try
    End Sub

    Private Sub UltraTabControl2_SelectedTabChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl2.SelectedTabChanged
        Try
            If Not Me.Created Then Exit Sub
            fp_ShowTabInStatus("Rules - " & UltraTabControl2.SelectedTab.Text)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Puts the tab name and the company file in the navigator's status bar, shortening a path
    ''' over 70 characters as the send screens do.
    ''' </summary>
    Private Sub fp_ShowTabInStatus(ByVal ls_Tab As String)
        Dim ls_DB As String = gs_DBDir & ""
        If ls_DB.Length > 70 Then
            ls_DB = ls_DB.Substring(0, 17) & "..." & ls_DB.Substring(ls_DB.LastIndexOfAny("\/".ToCharArray))
        End If
        frmNavigator.DefInstance.StatusStrip1.Items(0).Text = ls_Tab & " (" & ls_DB & ")"
    End Sub

#End Region

#Region " Download Settings and Options tab "

    ''' <summary>
    ''' Saves the download settings and options where the navigator, the download and this screen
    ''' read them, and starts or stops the navigator's download timer.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveSettings.Click
        Dim lb_Check As Boolean
        Try
            txtnotifymin_Leave(txtnotifymin, EventArgs.Empty)

            gf_SaveRegSetting(gs_BQKey, Me.Name, "Chkfollocation", CStr(chkfollocation.Checked))
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC", txtAutoFolder.Text.Trim)
            gf_SaveRegSetting(gs_BQKey, Me.Name, "ChkDelete1", CStr(ChkDelete.Checked))
            gf_SaveRegSetting(gs_BQKey, Me.Name, "ChkDelete2", CStr(ChkDelete2.Checked))

            gf_SaveRegSetting(gs_BQKey, "GENERAL", "Automatically_Download", If(ChkADData.Checked, "1", "0"))
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "AskMe", If(ChkAskMe.Checked, "1", "0"))

            ' The load reads DOWNLOAD_NEVER before the three schedule boxes, so it must be off
            ' while any of them is on.
            lb_Check = chkOnExit.Checked Or chkOnStartup.Checked Or ChkMinutes.Checked
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_NEVER", CStr(Not lb_Check))
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "CHECK_EMAIL", CStr(lb_Check))
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_EXIT", CStr(chkOnExit.Checked))
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_STARTUP", CStr(chkOnStartup.Checked))
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", CStr(ChkMinutes.Checked))
            gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", txtnotifymin.Text & "")

            gf_SaveRegSetting(gs_BQKey, "GENERAL", "Auto_Update", If(chkAutoUpdate.Checked, "1", "0"))
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", If(chkAutoUpdateLoc.Checked, "1", "0"))
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", txtAutoUpdatefolder.Text.Trim)

            ' This screen copies its minutes from the navigator when it opens, and the navigator
            ' starts its timer only at start-up.
            frmNavigator.DefInstance.txtNotifyMinutes.Text = txtnotifymin.Text
            frmNavigator.DefInstance.tmrTC.Enabled = ChkMinutes.Checked

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Puts back the download settings and options last saved, dropping changes not yet saved.
    ''' </summary>
    Private Sub ButtonRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonRestore.Click
        Try
            ' The folder box is filled from FOLDER_LOC when the option comes on.
            txtAutoFolder.Text = ""
            chkfollocation.Checked = CBool(gf_GetRegSetting(gs_BQKey, Me.Name, "Chkfollocation", "0"))
            chkfollocation_CheckedChanged(chkfollocation, EventArgs.Empty)

            ChkDelete.Checked = CBool(gf_GetRegSetting(gs_BQKey, Me.Name, "ChkDelete1", "1"))
            ChkDelete2.Checked = CBool(gf_GetRegSetting(gs_BQKey, Me.Name, "ChkDelete2", "1"))
            ChkADData.Checked = (gf_GetRegSetting(gs_BQKey, "GENERAL", "Automatically_Download", "0") = "1")
            ChkAskMe.Checked = (gf_GetRegSetting(gs_BQKey, "GENERAL", "AskMe", "0") = "1")

            If CBool(gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_NEVER", "False")) Then
                chkOnExit.Checked = False
                chkOnStartup.Checked = False
                ChkMinutes.Checked = False
            Else
                chkOnExit.Checked = (UCase(gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_EXIT", "False")) = "TRUE")
                chkOnStartup.Checked = (UCase(gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_STARTUP", "False")) = "TRUE")
                ChkMinutes.Checked = (UCase(gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", "False")) = "TRUE")
            End If
            txtnotifymin.Text = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", "60")

            chkAutoUpdate.Checked = (gf_GetRegSetting(gs_BQKey, "GENERAL", "Auto_Update", "0") = "1")
            chkAutoUpdateLoc.Checked = (gf_GetRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", "0") = "1")
            txtAutoUpdatefolder.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", "")

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user choose, or make, the folder that downloaded attachments are saved in. The
    ''' folder is created when missing, saved as GENERAL\FOLDER_LOC, used from now on and shown
    ''' in the file list.
    ''' </summary>
    Private Sub cmdCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreate.Click
        Dim fdBrowse As New FolderBrowserDialog
        Try
            fdBrowse.ShowNewFolderButton = True
            fdBrowse.SelectedPath = txtAutoFolder.Text.Trim
            If fdBrowse.ShowDialog() <> DialogResult.OK Or fdBrowse.SelectedPath = "" Then Exit Sub

            IO.Directory.CreateDirectory(fdBrowse.SelectedPath)
            txtAutoFolder.Text = fdBrowse.SelectedPath
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC", txtAutoFolder.Text.Trim)
            chkfollocation.Checked = True
            gs_DllPath = txtAutoFolder.Text.Trim
            Dir1.Path = gs_DllPath

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "eTools 2008")
        Finally
            fdBrowse.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' As the load does: with the option on, attachments go to the saved folder; with it off, to
    ''' the program's folder and the folder box is cleared.
    ''' </summary>
    Private Sub chkfollocation_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkfollocation.CheckedChanged
        If chkfollocation.Checked Then
            If txtAutoFolder.Text.Trim = "" Then
                txtAutoFolder.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC", "")
            End If
            gs_DllPath = txtAutoFolder.Text.Trim
        Else
            gs_DllPath = Application.StartupPath
            txtAutoFolder.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Chooses the folder that update files are taken from, and saves it at once as the wizard
    ''' does.
    ''' </summary>
    Private Sub cmdAutoUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoUpdate.Click
        Try
            Dim fdBrowse As New FolderBrowserDialog

            fdBrowse.ShowDialog()
            txtAutoUpdatefolder.Text = fdBrowse.SelectedPath
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", txtAutoUpdatefolder.Text.Trim)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The update folder is used only by the start-up check, so its choice is open only while that
    ''' check is on.
    ''' </summary>
    Private Sub chkAutoUpdate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoUpdate.CheckedChanged
        chkAutoUpdateLoc.Enabled = chkAutoUpdate.Checked
        cmdAutoUpdate.Enabled = chkAutoUpdate.Checked
    End Sub

    Private Sub lblUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblUpdate.Click
        Try
            gp_GetUpdates(False)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub txtnotifymin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtnotifymin.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Backspace (8) always passes, and any other key IsNumeric rejects is dropped.
        If KeyAscii <> 8 Then
            If Not IsNumeric(Chr(KeyAscii)) Then
                KeyAscii = 0
                Beep()
            End If
        End If
        If (KeyAscii = 0) Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtnotifymin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtnotifymin.Leave

        ' A blank or zero interval is replaced by 60.
        If txtnotifymin.Text = "" Or Val(txtnotifymin.Text) = 0 Then
            txtnotifymin.Text = "60"
        End If
    End Sub

#End Region

#Region " Rules tab "

    ''' <summary>
    ''' The conditions for a duplicate entry are open only while duplicates are not skipped, as the
    ''' load sets them.
    ''' </summary>
    Private Sub chkTEDupe_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTEDupe.CheckedChanged
        DupeTEUncheck.Enabled = Not chkTEDupe.Checked
    End Sub

    Private Sub chkELDupe_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkELDupe.CheckedChanged
        DupeEEUncheck.Enabled = Not chkELDupe.Checked
    End Sub

#End Region

#Region " Custom labels "

    ''' <summary>
    ''' Puts the user's custom labels into the Rules tab's captions. Replace works only while a
    ''' designer caption still holds the default word.
    ''' </summary>
    Private Sub fp_CustomLabelsOnToolsReceiveLoad()
        Dim lo_Control As Control

        For Each lo_Control In New Control() {Frclient, OptClientO, FrCliContact, OptCliConO, Frclientm, OptMCC}
            lo_Control.Text = lo_Control.Text.Replace("Client", gs_Client_CusLabels(0))
        Next
        For Each lo_Control In New Control() {GroupBox7, OptEmployeeO}
            lo_Control.Text = lo_Control.Text.Replace("Employee", gs_Employee_CusLabels(0)).Replace("Vendor", gs_Vendor_CusLabels(0))
        Next
        OptMEC.Text = OptMEC.Text.Replace("Employee", gs_Employee_CusLabels(0))
        For Each lo_Control In New Control() {GroupBox16, optTENoCopy}
            lo_Control.Text = lo_Control.Text.Replace("Time Entry", gs_TimeEntry_CusLabels(0))
        Next
        For Each lo_Control In New Control() {GroupBox17, optELNoCopy}
            lo_Control.Text = lo_Control.Text.Replace("Expense Entry", gs_ExpenseLog_CusLabels(0))
        Next
        For Each lo_Control In New Control() {GroupBox4, optTECopy, optTEAskCopy, GroupBox5, optELCopy, optELAskCopy, GroupBox8, OptProjctnO, GroupBox18, Frproject, OptProjectO, OptMENC, OptMEC, OptMCNC, OptMCC}
            lo_Control.Text = lo_Control.Text.Replace("Project", gs_Project_CusLabels(0))
        Next
        For Each lo_Control In New Control() {Fractivity, OptActivityO}
            lo_Control.Text = lo_Control.Text.Replace("Activity", gs_ActivityCode_CusLabels(0))
        Next
        For Each lo_Control In New Control() {Frexpense, OptExpenseO}
            lo_Control.Text = lo_Control.Text.Replace("Expense", gs_ExpenseCode_CusLabels(0))
        Next
        For Each lo_Control In New Control() {GroupBox11, OptBudgetO}
            lo_Control.Text = lo_Control.Text.Replace("Budget", gs_Budget_Cuslabels(0))
        Next
    End Sub

#End Region

End Class
