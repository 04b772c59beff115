Option Strict Off
Option Explicit On

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

#Region "Usage:  fp_ReceiveExpenseLog(ss_FileName)"
    ''' <summary>
    ''' Imports the expense entries of a .el file, as fp_ReceiveTime does for time entries. The
    ''' file is the header, then "&lt;EL&gt;", then 33 tab-separated fields a record in the order
    ''' gp_CreateExp writes them, then "&lt;EL/&gt;". The Expense Entry rules decide duplicates and
    ''' missing projects.
    ''' </summary>
    Sub fp_ReceiveExpenseLog(ByVal sFile As String)

        ' The progress window is shown once the markers are found, and is always closed in the
        ' Finally block.
        Dim sf_Receive As New frmSendReceive
        Dim oRow As DataRow
        Dim comPRoj As OleDb.OleDbCommand
        Dim drAdd As OleDb.OleDbCommandBuilder
        Dim lTotalCount As Integer 'total number of records expected
        Dim iRet As Integer
        Dim iErrorLineCount As Short
        Dim sFileContents As String
        Dim iStrt As Integer
        Dim iEnd As Integer
        Dim vRecords() As String
        Dim i As Integer
        ' Holds "ProjectID<tab>EmployeeID" of the last record whose project was found in the
        ' database. A following record with the same pair skips the project lookup and the
        ' employee add.
        Dim s_PrevProjIDChecked As String 'stores the proj ID, with the employee ID, not needing double checking
        Dim sProject As String
        Dim sFileLocation As String
        ' Count of database rows that already have the current record's ELID. It is reset to 0 at
        ' the end of every loop pass.
        Dim lDupeRecord As Integer
        Dim sMsg As String

        Try
            lDupeRecord = 0

            comPRoj = New OleDb.OleDbCommand

            ' Joins folder and file name, adding "\" only when the folder path does not already
            ' end with one.
            sFileLocation = File1.Path
            If Microsoft.VisualBasic.Right(sFileLocation, 1) <> "\" Then
                sFileLocation = File1.Path & "\" & sFile
            Else
                sFileLocation = File1.Path & sFile
            End If

            ' Reads the whole file with the system's default ANSI code page. The same encoding is
            ' used when appending the marker below.
            Dim objReader As New IO.StreamReader(sFileLocation, System.Text.Encoding.Default) 'default encoding for foreign language text
            sFileContents = objReader.ReadToEnd
            objReader.Close()

            ' InStr is 1-based and returns 0 when not found. The test below therefore needs both
            ' markers present and "<EL/>" after "<EL>".
            iStrt = InStr(sFileContents, "<EL>")
            iEnd = InStr(sFileContents, "<EL/>")
            If iStrt > 0 And iEnd > iStrt Then

                ' From the tab after "<EL>" up to the tab before "<EL/>": element 0 is empty and
                ' record fields start at 1, so field i+1 is the ELID.
                vRecords = Split(Mid(sFileContents, iStrt + 4, iEnd - iStrt - 4), Chr(9))
                ' With a leading and a trailing empty element, two records split into 68 elements:
                ' (68 - 1) \ 33 = 2. Without the trailing tab there are 67 elements and 66 \ 33 is
                ' still 2.
                lTotalCount = (vRecords.Length - 1) \ 33

                ' The navigator is hidden for the whole import and is shown again in Finally.
                frmNavigator.DefInstance.Visible = False
                sf_Receive.PictureBox1.Visible = False
                sf_Receive.PictureBox2.Visible = True
                sf_Receive.UltraLabel2.Text &= gs_DBName
                sf_Receive.Show()
                sf_Receive.Refresh()
                sf_Receive.UltraProgressBar1.Maximum = lTotalCount

                iErrorLineCount = 0
                s_PrevProjIDChecked = ""

                ' Loads the entire ExpenseLog table into dsExpenseLog. The command builder derives
                ' insert and update commands from this SELECT, so Update can write rows edited
                ' below.
                sSQL = "SELECT * FROM ExpenseLog"
                OleDbDataAdapter_EL = New System.Data.OleDb.OleDbDataAdapter(sSQL, cnGlobal)
                drAdd = New System.Data.OleDb.OleDbCommandBuilder(OleDbDataAdapter_EL)
                ' Emptying the dataset first keeps rows from an earlier import from being sent
                ' again by Update.
                dsExpenseLog.Clear()
                OleDbDataAdapter_EL.Fill(dsExpenseLog, "ExpenseLog")

                ' i is the offset just before a record's first field, so i+1 is the ELID and i+33
                ' the last field. With a trailing tab, the final pass lands on the empty last
                ' element and is skipped by the check below.
                For i = 0 To UBound(vRecords) - 1 Step 33
                    ' An empty ELID is skipped without advancing the processed-record counter.
                    If vRecords(i + 1) = "" Then
                        'do nothing
                    Else
                        ' Duplicates are checked against the database, not the dataset. Because
                        ' each record is written before the next is read, an ELID repeated inside
                        ' the same file also counts as a duplicate.
                        sSQL = "SELECT COUNT(*) FROM ExpenseLog WHERE ELID=?;"
                        With comPRoj
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            .CommandText = sSQL
                            .Parameters.Clear()
                            Dim gELID As System.Guid
                            ' The parameter is typed as a Guid when the text parses as one, and
                            ' otherwise sent as the raw string.
                            If System.Guid.TryParse(vRecords(i + 1), gELID) Then
                                .Parameters.AddWithValue("@ELID", gELID)
                            Else
                                .Parameters.AddWithValue("@ELID", vRecords(i + 1))
                            End If
                        End With
                        ' Option Strict Off lets the scalar result convert implicitly to Integer.
                        lDupeRecord = comPRoj.ExecuteScalar()

                        ' With the ignore-duplicates box checked, an existing ELID is only logged
                        ' in the preview box, and nothing is written.
                        If chkELDupe.CheckState = System.Windows.Forms.CheckState.Checked And lDupeRecord > 0 Then
                            Dim k As Integer
                            k = 0
                            ' From the third logged duplicate on, any text before the first "Dupe"
                            ' is cut off. For example, "ab" & vbCrLf & "Dupe..." gives InStr 5, so
                            ' k = 4 and Substring(4) starts at "Dupe". After that first cut k
                            ' stays 0.
                            If iErrorLineCount > 1 Then
                                k = Math.Max(InStr(txtPreview.Text, "Dupe") - 1, 0)
                            End If

                            ' The reported position is the count of records processed before this
                            ' one.
                            txtPreview.Text = txtPreview.Text.Substring(k) & vbCrLf & "Dupe " & gs_ExpenseLog_CusLabels(0) & " Record Found at " & iErrorLineCount & "  --  Ignored!"
                            iErrorLineCount = iErrorLineCount + 1

                        Else

                            ' The key pairs project and employee, so a new employee on the same
                            ' project repeats the check and the employee add.
                            If s_PrevProjIDChecked <> vRecords(i + 3).Trim & vbTab & vRecords(i + 2).Trim Then
                                sSQL = "SELECT COUNT(*) FROM Project WHERE ProjectID =?;"
                                With comPRoj
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    .CommandText = sSQL
                                    .Parameters.Clear()
                                    .Parameters.AddWithValue("@ProjectID", vRecords(i + 3).Trim)
                                End With

                                ' A missing project is handled by whichever of the three option
                                ' buttons is checked. The pair is not remembered afterwards, so
                                ' the next record with the same pair queries again.
                                If comPRoj.ExecuteScalar = 0 Then

                                    ' With the no-copy option the record is counted but not
                                    ' written, and a message is shown for every such record.
                                    If optELNoCopy.Checked Then
                                        MessageBox.Show("Project does not exist.Please check the option for copy project related data.", "eTools 2008", MessageBoxButtons.OK)
                                        iErrorLineCount = iErrorLineCount + 1

                                        GoTo SkipRecord

                                    ElseIf optELCopy.Checked Then

                                        ' An expense entry carries no client, so the project is
                                        ' made under the "ETIME" client, as the time entry's ask
                                        ' path does.
                                        sProject = vRecords(i + 3).Trim & ""
                                        Call fp_AddMissingEmpProjCli(sProject, "ETIME", vRecords(i + 2).Trim, "", "")
                                    End If

                                    ' The dialog defaults to No. Yes (6) creates the project and
                                    ' imports the record; No (7) counts the record and skips it.
                                    If optELAskCopy.Checked Then

                                        sMsg = gs_ExpenseLog_CusLabels(0) & " record being copied has " & gs_Project_CusLabels(0) & " associated with it that does not exist in your database: " & vRecords(i + 3) & vbLf
                                        sMsg = sMsg & "Would you like to add this " & gs_Project_CusLabels(0) & " and " & gs_ExpenseLog_CusLabels(0) & " record to your database?"

                                        iRet = MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, "New " & gs_Project_CusLabels(0))

                                        If iRet = 6 Then
                                            sProject = vRecords(i + 3).Trim & ""
                                            Call fp_AddMissingEmpProjCli(sProject, "ETIME", vRecords(i + 2).Trim, "", "")

                                        ElseIf iRet = 7 Then
                                            iErrorLineCount = iErrorLineCount + 1

                                            GoTo SkipRecord

                                        End If

                                    End If

                                Else
                                    'Add missing Employee if Options != "do not add"
                                    Call fp_AddMissingEmpProjCli("", "", vRecords(i + 2).Trim, "", "")

                                    ' Remembered only after the project is confirmed to exist, so
                                    ' consecutive records of one employee on one project need a
                                    ' single lookup.
                                    s_PrevProjIDChecked = vRecords(i + 3).Trim & vbTab & vRecords(i + 2).Trim
                                End If

                            End If

                            'Add the expense code when it is missing
                            Call fp_AddMissingEmpProjCli("", "", "", "", vRecords(i + 4).Trim)

                            ' Picks the row to fill. A duplicate with overwrite edits the row
                            ' loaded by Fill in place. A duplicate with "new" gets a fresh ELID,
                            ' and lDupeRecord is set to 0 so the row is added below. A
                            ' non-duplicate keeps the file's ELID.
                            If lDupeRecord > 0 Then
                                If chkDupeEEOverwrite.Checked = True Then
                                    Dim dr As DataRow()
                                    ' The filter quotes the ELID as text, matching the row loaded
                                    ' from the database.
                                    dr = dsExpenseLog.Tables("ExpenseLog").Select("ELID='" & vRecords(i + 1) & "'")
                                    oRow = dr(0)
                                    dr = Nothing
                                ElseIf chkDupeEENew.Checked = True Then
                                    oRow = dsExpenseLog.Tables("ExpenseLog").NewRow
                                    oRow("ELID") = System.Guid.NewGuid
                                    lDupeRecord = 0
                                End If
                            Else 'lDupeRecord 0
                                oRow = dsExpenseLog.Tables("ExpenseLog").NewRow()
                                ' An ELID text that is not in GUID format throws here, which ends
                                ' the whole import in the Catch block.
                                oRow("ELID") = New System.Guid(vRecords(i + 1))
                            End If

                            ' Field i+2 through i+33 map to columns in the order the file is
                            ' written. Each string is converted to the column's type on
                            ' assignment. Blank optional fields leave the column unchanged: its
                            ' default on a new row, or its stored value on an overwritten one.
                            oRow.BeginEdit()
                            oRow("EmployeeID") = vRecords(i + 2).Trim & ""
                            oRow("ProjectID") = vRecords(i + 3).Trim & ""
                            oRow("ExpID") = vRecords(i + 4).Trim & ""
                            oRow("ELDescription") = vRecords(i + 5).Trim & ""
                            If vRecords(i + 6).Trim & "" <> "" Then oRow("ELCost") = vRecords(i + 6)
                            If vRecords(i + 7).Trim & "" <> "" Then oRow("ELMarkup") = vRecords(i + 7)
                            If vRecords(i + 8).Trim & "" <> "" Then oRow("ELBillable") = vRecords(i + 8)
                            If vRecords(i + 9).Trim & "" <> "" Then oRow("ELChgAmt") = vRecords(i + 9)
                            If vRecords(i + 10).Trim & "" <> "" Then oRow("ELMemo") = vRecords(i + 10) & ""
                            If vRecords(i + 11).Trim & "" <> "" Then oRow("ELBilled") = vRecords(i + 11).Trim
                            ' ELDate and QBLinkID are assigned even when empty, unlike most
                            ' fields.
                            oRow("ELDate") = vRecords(i + 12) & ""
                            If vRecords(i + 13).Trim & "" <> "" Then oRow("TransactionID") = vRecords(i + 13)
                            If vRecords(i + 14).Trim & "" <> "" Then oRow("ELUnits") = vRecords(i + 14)
                            If vRecords(i + 15).Trim & "" <> "" Then oRow("TransNumOld") = vRecords(i + 15)
                            If vRecords(i + 16).Trim & "" <> "" Then oRow("ELMemoFlag") = vRecords(i + 16)
                            If vRecords(i + 17).Trim & "" <> "" Then oRow("ELPosted") = vRecords(i + 17)
                            If vRecords(i + 18).Trim & "" <> "" Then oRow("ELFlag1") = vRecords(i + 18)
                            If vRecords(i + 19).Trim & "" <> "" Then oRow("ELFlag2") = vRecords(i + 19)
                            If vRecords(i + 20).Trim & "" <> "" Then oRow("ELFlag3") = vRecords(i + 20)
                            If vRecords(i + 21).Trim & "" <> "" Then oRow("ELTax1") = vRecords(i + 21)
                            If vRecords(i + 22).Trim & "" <> "" Then oRow("ELTax2") = vRecords(i + 22)
                            If vRecords(i + 23).Trim & "" <> "" Then oRow("ELTax3") = vRecords(i + 23)
                            If vRecords(i + 24).Trim & "" <> "" Then oRow("ELTaxFlag") = vRecords(i + 24)
                            If vRecords(i + 25).Trim & "" <> "" Then oRow("Reimbursable") = vRecords(i + 25)
                            If vRecords(i + 26).Trim & "" <> "" Then oRow("ELPaid") = vRecords(i + 26)
                            If vRecords(i + 27).Trim & "" <> "" Then oRow("isSub") = vRecords(i + 27)
                            oRow("QBLinkID") = vRecords(i + 28) & ""
                            ' ApprovedBy and ApprovalStatus are tested untrimmed, so a value of
                            ' only spaces is still stored.
                            If vRecords(i + 29) & "" <> "" Then oRow("ApprovedBy") = vRecords(i + 29) & ""
                            If vRecords(i + 30) & "" <> "" Then oRow("ApprovalStatus") = vRecords(i + 30) & ""
                            If vRecords(i + 31).Trim & "" <> "" Then oRow("WUD") = vRecords(i + 31)
                            If vRecords(i + 32).Trim & "" <> "" Then oRow("ShowMemoOnInvoice") = vRecords(i + 32)
                            If vRecords(i + 33).Trim & "" <> "" Then oRow("ShowMemoOnJournal") = vRecords(i + 33)
                            oRow.EndEdit()

                            ' An overwritten row is already in the table, so only new rows are
                            ' added.
                            If lDupeRecord <= 0 Then
                                dsExpenseLog.Tables("ExpenseLog").Rows.Add(oRow)
                            End If

                            ' Writing after every record puts it in the database before the next
                            ' record's duplicate query runs.
                            If (dsExpenseLog.HasChanges(DataRowState.Modified) Or dsExpenseLog.HasChanges(DataRowState.Added)) Then
                                OleDbDataAdapter_EL.Update(dsExpenseLog.Tables("ExpenseLog"))
                            End If
                            oRow = Nothing

                            ' Counts every record processed, including duplicates and skipped
                            ' ones. It drives the progress bar and the duplicate position.
                            iErrorLineCount = iErrorLineCount + 1
                        End If 'duplicate ck
                    End If 'end of check if rec id empty
' Records skipped by GoTo land here, so the progress display still advances for them.
SkipRecord:
                    sf_Receive.Refresh()
                    sf_Receive.UltraLabel1.Text = "Reading " & gs_ExpenseLog_CusLabels(0) & " Record " & iErrorLineCount & " of " & lTotalCount
                    sf_Receive.UltraProgressBar1.Value = iErrorLineCount
                    ' DoEvents lets the progress window repaint during the loop.
                    System.Windows.Forms.Application.DoEvents()

                    lDupeRecord = 0
                Next i

                comPRoj.Dispose()
                comPRoj = Nothing

                MessageBox.Show(gs_ExpenseLog_CusLabels(0) & " Records Transferred As Per Data Receive Rules!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Opens the file for appending. The marker is added only when "PREVIOUSLY" appears
                ' nowhere in the contents, so repeated imports append it once. It falls after
                ' "<EL/>", so later parsing is unaffected.
                Dim obWriter As New System.IO.StreamWriter(sFileLocation, True, System.Text.Encoding.Default) 'default encoding for foreign language text
                listart = InStr(sFileContents, "PREVIOUSLY")
                If listart = 0 Then
                    obWriter.Write("FILE PREVIOUSLY IMPORTED")
                End If
                obWriter.Close()

                ' Defaults to No. On Yes the file is deleted and the list's selected entry, if
                ' any, is removed.
                If MessageBox.Show("Would you like to Delete the received File ?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    IO.File.Delete(sFileLocation)
                    If File1.SelectedIndex <> -1 Then
                        File1.Items.RemoveAt(File1.SelectedIndex)
                    End If
                    File1.Refresh()
                End If
            Else
                ' Reached when either marker is missing or "<EL/>" does not come after "<EL>".
                MessageBox.Show("The attachment did not have valid data!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtPreview.Text = "Corrupt File! Please delete..."
            End If

        Catch ex As Exception

            ' Rows already written by Update stay in the database.
            If dsExpenseLog.Tables.Contains("ExpenseLog") Then dsExpenseLog.Tables("ExpenseLog").RejectChanges()
            ' Changes still pending in the dataset were discarded above before the error is
            ' reported.
            gp_ExceptionHandler(ex, False, "eTools 2008")

        Finally

            ' Runs whatever the outcome. It releases the builder and the shared adapter field,
            ' closes the progress window and shows the navigator again.
            If drAdd IsNot Nothing Then drAdd.Dispose()
            If OleDbDataAdapter_EL IsNot Nothing Then
                OleDbDataAdapter_EL.Dispose()
                OleDbDataAdapter_EL = Nothing
            End If
            sf_Receive.Close()
            frmNavigator.DefInstance.Visible = True
        End Try
    End Sub
#End Region

End Class
