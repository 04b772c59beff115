' Imports time-entry records from a received text file into the TimeEntry table on the shared
' connection, one record at a time. fp_ReceiveTime reads the file, takes the tab-separated fields
' between the "<TE>" and "<TE/>" markers, and walks them in blocks of 38 fields. For each block it
' checks the TEID for duplicates and the project for existence, then builds a DataRow. The form's
' check boxes and option buttons decide whether duplicates are skipped, overwritten or copied
' under a new ID, and whether a missing project is refused, added, or added after asking. Each
' accepted row goes through an OleDbDataAdapter with a generated command builder right away, while
' a progress form is shown and the navigator stays hidden until the Finally block. When the import
' completes, the file is stamped as imported and may be deleted.
Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

#Region "Usage:  fp_ReceiveTime(ss_FileName)"
    ''' <summary>
    ''' sFile is a file name in the folder given by File1.Path; the method returns nothing and
    ''' reports outcomes only through message boxes, txtPreview and the progress form.
    ''' </summary>
    Sub fp_ReceiveTime(ByVal sFile As String)

        Dim sf_Receive As New frmSendReceive
        Dim oRow As DataRow
        Dim comPRoj As OleDb.OleDbCommand
        Dim drAdd As OleDb.OleDbCommandBuilder
        Dim lTotalCount As Integer 'total number of records expected
        Dim iRet As Integer 'do user cannot add customer
        Dim iErrorLineCount As Short
        Dim sFileContents As String
        Dim iStrt As Integer
        Dim iEnd As Integer
        Dim sAllData As String
        Dim vRecords() As String
        Dim i As Integer
        ' The value is ProjectID, a tab, then EmployeeID, both trimmed; it starts empty, so the
        ' first record's project is always queried.
        Dim s_PrevProjIDChecked As String 'stores the proj ID, with the employee ID, not needing double checking
        Dim ss_SearchRec As String
        Dim sProject As String
        Dim sEmployee As String
        Dim sFileLocation As String
        ' Holds the row count from the TEID query, where above zero means the incoming TEID
        ' already exists; when a duplicate is copied under a new GUID it is zeroed, so that row is
        ' added rather than treated as existing.
        Dim lDupeRecord As Integer
        Dim tempStr As String
        Dim sMsg As String

        Try
            lDupeRecord = 0

            comPRoj = New OleDb.OleDbCommand

            ' Joins folder and file name, adding a backslash only when the folder does not already
            ' end in one, e.g. "C:\In" and "a.txt" give "C:\In\a.txt".
            sFileLocation = File1.Path
            If Microsoft.VisualBasic.Right(sFileLocation, 1) <> "\" Then
                sFileLocation = File1.Path & "\" & sFile
            Else
                sFileLocation = File1.Path & sFile
            End If

            'Read the attached file
            'open the file as a text file

            Dim FILE_NAME As String = sFileLocation

            ' Reads the whole file with the system default code page rather than UTF-8; the same
            ' encoding is used when the marker is appended later.
            Dim objReader As New IO.StreamReader(FILE_NAME, System.Text.Encoding.Default) 'default encoding for foreign language text

            sFileContents = objReader.ReadToEnd

            objReader.Close()

            ' InStr positions are 1-based and 0 means not found; only a missing "<TE>" leads to
            ' the invalid-data branch at the end.
            iStrt = InStr(sFileContents, "<TE>")
            iEnd = InStr(sFileContents, "<TE/>")
            If iStrt > 0 Then

                ' Skips the 4 characters of "<TE>" and stops before "<TE/>"; e.g. "<TE>ab<TE/>"
                ' gives iStrt 1 and iEnd 7, so Mid(…, 5, 2) returns "ab". If "<TE/>" is absent,
                ' iEnd is 0, the length goes negative, Mid throws and the Catch takes over.
                sAllData = Mid(sFileContents, iStrt + 4, iEnd - iStrt - 4)

                tempStr = sAllData

                If tempStr.Trim <> "" Then

                    ' All records are flattened into one tab-separated list, so record boundaries
                    ' come only from the fixed field count used by the loop.
                    vRecords = Split(tempStr, Chr(9))
                    ' The division yields a Double that is rounded when assigned to Integer, e.g.
                    ' 77 fields give 2.14, so 2; this count only drives the progress bar and
                    ' label.
                    lTotalCount = vRecords.Length / 36 'calculate total number of expected records
                End If

                ' The navigator stays hidden and the progress form open until the Finally block,
                ' whether the import succeeds or throws.
                frmNavigator.DefInstance.Visible = False
                sf_Receive.PictureBox1.Visible = False
                sf_Receive.PictureBox2.Visible = True
                sf_Receive.UltraLabel2.Text &= gs_DBName
                sf_Receive.Show()
                sf_Receive.Refresh()
                sf_Receive.UltraProgressBar1.Maximum = lTotalCount

                iErrorLineCount = 0
                s_PrevProjIDChecked = ""

                'Start Header Processing

                sSQL = "SELECT * FROM TimeEntry"
                ' The command builder derives the INSERT and UPDATE commands from this SELECT, so
                ' updating an existing row needs a primary key on TimeEntry.
                OleDbDataAdapter_TE = New System.Data.OleDb.OleDbDataAdapter(sSQL, cnGlobal)
                drAdd = New System.Data.OleDb.OleDbCommandBuilder(OleDbDataAdapter_TE)
                ' Clearing before Fill keeps rows from an earlier import out of the table, so the
                ' overwrite lookup by TEID sees only rows read from the database now.
                dsTimeEntry.Clear()
                OleDbDataAdapter_TE.Fill(dsTimeEntry, "TimeEntry")
                ' Each record occupies 38 slots: offset 0 is not read, offset 1 is the TEID and
                ' offsets 2 to 37 map onto columns. E.g. the second record starts at i = 38, so
                ' its TEID is vRecords(39) and its project is vRecords(41).
                For i = 0 To UBound(vRecords) Step 38
                    ' A blank TEID marks an empty block; nothing is counted for it, but the
                    ' progress display still refreshes at SkipRecord.
                    If vRecords(i + 1) = "" Then
                        'do nothing
                    Else
                        ss_SearchRec = gf_CleanString(vRecords(i + 6))
                        sSQL = "SELECT COUNT(*) FROM TimeEntry " & "WHERE TEID=?;"
                        'SQL query to check if the record Time number already exists
                        With comPRoj
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            .CommandText = sSQL
                            .Parameters.Clear()
                            Dim gTEID As System.Guid
                            ' The TEID is passed as a Guid when it parses, so it compares against
                            ' a GUID column; otherwise the raw text is sent.
                            If System.Guid.TryParse(vRecords(i + 1), gTEID) Then
                                .Parameters.AddWithValue("@TEID", gTEID)
                            Else
                                .Parameters.AddWithValue("@TEID", vRecords(i + 1))
                            End If
                        End With
                        lDupeRecord = comPRoj.ExecuteScalar()

                        ' With duplicate checking on, an existing TEID is reported and skipped
                        ' before any project, activity or row work, so the overwrite and new-copy
                        ' choices further down are reached only when this box is unchecked.
                        If chkTEDupe.CheckState = System.Windows.Forms.CheckState.Checked And lDupeRecord > 0 Then
                            Dim k As Integer
                            k = 0
                            ' Once more than one record has been counted, text before the first
                            ' "Dupe" is dropped, so the preview keeps the duplicate messages.
                            ' InStr is 1-based, so k - 1 is the Substring start, and a missing
                            ' "Dupe" gives 0 and keeps everything.
                            If iErrorLineCount > 1 Then
                                k = InStr(txtPreview.Text, "Dupe")
                                k = Math.Max(k - 1, 0)
                            End If

                            txtPreview.Text = txtPreview.Text.Substring(k) & vbCrLf & "Dupe " & gs_TimeEntry_CusLabels(0) & " Record Found at " & iErrorLineCount & "  --  Ignored!"
                            iErrorLineCount = iErrorLineCount + 1

                        ElseIf Val(vRecords(i + 27)) < 0 AndAlso MessageBox.Show("Data has a negative Time Entry(s).", "eTools 2008", MessageBoxButtons.YesNo) = DialogResult.No Then 'Check the hours 

                            ' Field 27 is aHours; answering No skips the record, while Yes imports
                            ' it with its negative value. The question is asked again for each
                            ' negative record.
                            iErrorLineCount = iErrorLineCount + 1
                        Else

                            ' A project is rechecked only when it, or the record's employee, differs
                            ' from the last pair confirmed to exist, so a new employee on a known
                            ' project is still added. The pair is remembered only when the project
                            ' was found.
                            If s_PrevProjIDChecked <> vRecords(i + 3).Trim & vbTab & vRecords(i + 2).Trim Then
                                sSQL = "SELECT COUNT(*) FROM Project WHERE ProjectID =?;"
                                'SQL query to check if the Project ID does not exist
                                With comPRoj
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    .CommandText = sSQL
                                    .Parameters.Clear()
                                    .Parameters.AddWithValue("@ProjectID", vRecords(i + 3).Trim)
                                End With

                                ' A count of 0 means the project is unknown, and the option
                                ' buttons below then decide whether the record is skipped or the
                                ' project is added.
                                If comPRoj.ExecuteScalar = 0 Then

                                    If optTENoCopy.Checked Then
                                        MessageBox.Show("Project does not exist.Please check the option for copy project related data.", "eTools 2008", MessageBoxButtons.OK)
                                        iErrorLineCount = iErrorLineCount + 1

                                        ' Jumping to SkipRecord bypasses the activity check and
                                        ' row creation but still updates the progress display and
                                        ' resets lDupeRecord.
                                        GoTo SkipRecord

                                    ElseIf optTECopy.Checked Then

                                        ' The copy option passes the project ID, the value at
                                        ' offset 38 and the record's EmployeeID to
                                        ' fp_AddMissingEmpProjCli, then imports the record without
                                        ' asking.
                                        sProject = vRecords(i + 3).Trim & ""
                                        sEmployee = vRecords(i + 38).Trim & ""
                                        'Add missing Employee, Project and Client if Options != "do not add"
                                        Call fp_AddMissingEmpProjCli(sProject, sEmployee, vRecords(i + 2).Trim, "", "")
                                        'ENd Add missing
                                    End If

                                    ' This test is separate from the If/ElseIf above, so it is
                                    ' evaluated after either of those branches that does not jump
                                    ' away.
                                    If optTEAskCopy.Checked Then

                                        sMsg = gs_TimeEntry_CusLabels(0) & " record being copied has " & gs_Project_CusLabels(0) & " associated with it that does not exist in your database: " & vRecords(i + 3) & vbLf
                                        sMsg = sMsg & "Would you like to add this " & gs_Project_CusLabels(0) & " and " & gs_TimeEntry_CusLabels(0) & " record to your database?"

                                        iRet = MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, "New " & gs_Project_CusLabels(0))

                                        ' MsgBox returns 6 for Yes and 7 for No; DefaultButton2
                                        ' makes No the default answer.
                                        If iRet = 6 Then
                                            sProject = vRecords(i + 3).Trim & ""


                                            ' In this path the client passed (in sEmployee) is "ETIME", not
                                            ' the client field 38 as in the copy path.
                                            sEmployee = "ETIME"
                                            'Add missing Employee, Project and Client if Options != "do not add"
                                            Call fp_AddMissingEmpProjCli(sProject, sEmployee, vRecords(i + 2).Trim, "", "")
                                            'ENd Add missing

                                        ElseIf iRet = 7 Then
                                            iErrorLineCount = iErrorLineCount + 1

                                            GoTo SkipRecord

                                        End If

                                    End If

                                Else
                                    ' For a project that already exists, fp_AddMissingEmpProjCli
                                    ' is still called with an empty project and client, passing
                                    ' only the EmployeeID.
                                    sProject = ""
                                    sEmployee = ""
                                    'Add missing Employee, Project and Client if Options != "do not add"
                                    Call fp_AddMissingEmpProjCli(sProject, sEmployee, vRecords(i + 2).Trim, "", "")
                                    'ENd Add missing

                                    s_PrevProjIDChecked = vRecords(i + 3).Trim & vbTab & vRecords(i + 2).Trim
                                End If

                            End If

                            'Add missing activity &//or group to the list and let the user know with a message--

                            gp_AddMissingActivityOrGroup(gf_CleanString(vRecords(i + 4)), "Activity")
                            'Add missing activity &//or group to the list and let the user know with a message--

                            'Will dupe check here.
                            If lDupeRecord > 0 Then
                                ' Overwrite reuses the loaded row with this TEID, so EndEdit
                                ' leaves it Modified; dr(0) throws if no loaded row matches, which
                                ' ends the import in the Catch.
                                If chkDupeTEoverwrite.Checked = True Then
                                    Dim dr As DataRow()
                                    dr = dsTimeEntry.Tables("TimeEntry").Select("TEID='" & vRecords(i + 1) & "'")
                                    oRow = dr(0)
                                    dr = Nothing
                                ElseIf chkDupeTENew.Checked = True Then
                                    ' The copy gets a fresh GUID, and lDupeRecord is zeroed so the
                                    ' row is added below as a new record.
                                    oRow = dsTimeEntry.Tables("TimeEntry").NewRow
                                    oRow("TEID") = System.Guid.NewGuid
                                    lDupeRecord = 0
                                End If
                            Else 'lDupeRecord 0
                                oRow = dsTimeEntry.Tables("TimeEntry").NewRow()
                                ' New Guid throws a FormatException when the TEID text is not a
                                ' GUID, which sends control to the Catch and stops the import.
                                oRow("TEID") = New System.Guid(vRecords(i + 1))
                            End If

                            ' A column whose trimmed incoming field is blank is left untouched, so
                            ' a new row keeps its column default and an overwritten row keeps its
                            ' stored value. EmployeeID, ProjectID, ActivityID, TEDescription,
                            ' TEDate, TEBillStatus and QBLinkID are always assigned.
                            oRow.BeginEdit()
                            oRow("EmployeeID") = vRecords(i + 2).Trim & ""
                            oRow("ProjectID") = vRecords(i + 3).Trim & ""
                            oRow("ActivityID") = vRecords(i + 4).Trim & ""
                            If vRecords(i + 5).Trim & "" <> "" Then oRow("TEHours") = vRecords(i + 5)
                            oRow("TEDescription") = vRecords(i + 6).Trim & ""
                            oRow("TEDate") = vRecords(i + 7) & ""
                            If vRecords(i + 8).Trim & "" <> "" Then oRow("TEBill") = vRecords(i + 8) & ""
                            If vRecords(i + 9).Trim & "" <> "" Then oRow("TEBillRate") = vRecords(i + 9) & ""
                            oRow("TEBillStatus") = vRecords(i + 10) & ""
                            If vRecords(i + 11).Trim & "" <> "" Then oRow("TEMemo") = vRecords(i + 11) & "".Replace("'", "''")
                            If vRecords(i + 12).Trim & "" <> "" Then oRow("TransactionID") = vRecords(i + 12) & ""
                            If vRecords(i + 13).Trim & "" <> "" Then oRow("TECostRate") = vRecords(i + 13) & ""
                            If vRecords(i + 14).Trim & "" <> "" Then oRow("TEXtraWork") = vRecords(i + 14) & ""
                            If vRecords(i + 15).Trim & "" <> "" Then oRow("TransNumOld") = vRecords(i + 15) & ""
                            If vRecords(i + 16).Trim & "" <> "" Then oRow("ProjectName") = vRecords(i + 16).Trim & ""
                            If vRecords(i + 17).Trim & "" <> "" Then oRow("TEOT") = vRecords(i + 17) & ""
                            If vRecords(i + 18).Trim & "" <> "" Then oRow("TEMemoExists") = vRecords(i + 18) & ""
                            If vRecords(i + 19).Trim & "" <> "" Then oRow("TEFlag1") = vRecords(i + 19) & ""
                            If vRecords(i + 20).Trim & "" <> "" Then oRow("TEFlag2") = vRecords(i + 20) & ""
                            If vRecords(i + 21).Trim & "" <> "" Then oRow("TEFlag3") = vRecords(i + 21) & ""
                            If vRecords(i + 22).Trim & "" <> "" Then oRow("TEPosted") = vRecords(i + 22) & ""
                            If vRecords(i + 23).Trim & "" <> "" Then oRow("TETax1") = vRecords(i + 23) & ""
                            If vRecords(i + 24).Trim & "" <> "" Then oRow("TETax2") = vRecords(i + 24) & ""
                            If vRecords(i + 25).Trim & "" <> "" Then oRow("TETax3") = vRecords(i + 25) & ""
                            If vRecords(i + 26).Trim & "" <> "" Then oRow("TETaxFlag") = vRecords(i + 26) & ""
                            If vRecords(i + 27).Trim & "" <> "" Then oRow("aHours") = vRecords(i + 27) & ""
                            If vRecords(i + 28).Trim & "" <> "" Then oRow("isSub") = vRecords(i + 28) & ""
                            ' The tests for offsets 29 to 34 skip Trim, so a field holding only
                            ' spaces is still assigned.
                            If vRecords(i + 29) & "" <> "" Then oRow("StartTime") = vRecords(i + 29) & ""
                            If vRecords(i + 30) & "" <> "" Then oRow("StopTime") = vRecords(i + 30) & ""
                            If vRecords(i + 31) & "" <> "" Then oRow("TECompTime") = vRecords(i + 31) & ""
                            oRow("QBLinkID") = vRecords(i + 32) & ""
                            If vRecords(i + 33) & "" <> "" Then oRow("ApprovedBy") = vRecords(i + 33) & ""
                            If vRecords(i + 34) & "" <> "" Then oRow("ApprovalStatus") = vRecords(i + 34) & ""
                            If vRecords(i + 35).Trim & "" <> "" Then oRow("WUD") = vRecords(i + 35) & ""
                            ' The two flags are parsed as Double and turned back into text; a
                            ' non-numeric value throws and ends the import in the Catch.
                            If vRecords(i + 36).Trim & "" <> "" Then oRow("ShowMemoOnInvoice") = Convert.ToDouble(vRecords(i + 36)) & ""
                            If vRecords(i + 37).Trim & "" <> "" Then oRow("ShowMemoOnJournal") = Convert.ToDouble(vRecords(i + 37)) & ""
                            oRow.EndEdit()


                            ' An overwritten row already belongs to the table, so only new rows
                            ' are added; adding it a second time would throw.
                            If lDupeRecord <= 0 Then
                                dsTimeEntry.Tables("TimeEntry").Rows.Add(oRow)
                            End If

                            ' Update runs after every record, so each record is committed on its
                            ' own, and rows saved before a later failure stay in the database.
                            If (dsTimeEntry.HasChanges(DataRowState.Modified) Or dsTimeEntry.HasChanges(DataRowState.Added)) Then
                                OleDbDataAdapter_TE.Update(dsTimeEntry.Tables("TimeEntry"))
                            End If
                            oRow = Nothing

                            ' iErrorLineCount counts every record with a non-blank TEID, whether
                            ' it is imported or skipped, and feeds both the duplicate message and
                            ' the progress bar.
                            iErrorLineCount = iErrorLineCount + 1
                        End If 'duplicate ck
                    End If 'edn of check if rec id empty
' Every block reaches this point, blank or not.
SkipRecord:
                    'increment ProgressLabel
                    sf_Receive.Refresh()
                    sf_Receive.UltraLabel1.Text = "Reading " & gs_TimeEntry_CusLabels(0) & " Record " & iErrorLineCount & " of " & lTotalCount

                    ' The Value tracks the processed count against the Maximum set from
                    ' lTotalCount; DoEvents below lets the progress form repaint during the long
                    ' loop.
                    sf_Receive.UltraProgressBar1.Value = iErrorLineCount 'refresh the progress bar
                    System.Windows.Forms.Application.DoEvents()

                    ' The reset keeps a duplicate count from this record out of the next record's
                    ' overwrite or add decision.
                    lDupeRecord = 0

                Next i


                comPRoj.Dispose()
                comPRoj = Nothing
            End If

            ' iStrt is still 0 only when "<TE>" was missing, so this branch runs after any import
            ' that finishes without throwing.
            If iStrt <> 0 Then
                MessageBox.Show(gs_TimeEntry_CusLabels(0) & " Records Transferred As Per Data Receive Rules!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                'open file for appending
                Dim obWriter As New System.IO.StreamWriter(sFileLocation, True, System.Text.Encoding.Default) 'default encoding for foreign language text
                ' The marker is appended only when the text "PREVIOUSLY" appears nowhere in the
                ' contents. Because it lands after "<TE/>", a later import of the same file still
                ' reads the same block.
                listart = InStr(sFileContents, "PREVIOUSLY")
                If listart = 0 Then
                    obWriter.Write("FILE PREVIOUSLY IMPORTED")
                End If

                obWriter.Close()

                ' No is the default button; on Yes the file is deleted and the currently selected
                ' list entry, if any, is removed.
                If MessageBox.Show("Would you like to Delete the received File ?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    IO.File.Delete(sFileLocation)
                    If File1.SelectedIndex <> -1 Then
                        File1.Items.RemoveAt(File1.SelectedIndex)
                    End If
                    File1.Refresh()
                End If
            Else
                ' The file is left unchanged here.
                MessageBox.Show("The attachment did not have valid data!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtPreview.Text = "Corrupt File! Please delete..."
            End If

        Catch ex As Exception

            ' Discards row edits and additions not yet sent by Update; records committed in
            ' earlier iterations remain in the database.
            dsTimeEntry.Tables("TimeEntry").RejectChanges()
            gp_ExceptionHandler(ex, False, "VelroVio eTools 2008")

        Finally

            ' drAdd is unassigned if the failure came before the adapter was built, hence the
            ' Nothing checks; the adapter field is also set to Nothing.
            If drAdd IsNot Nothing Then drAdd.Dispose()
            If OleDbDataAdapter_TE IsNot Nothing Then
                OleDbDataAdapter_TE.Dispose()
                OleDbDataAdapter_TE = Nothing
            End If
            ' Runs on success and failure alike, closing the progress form and showing the
            ' navigator that was hidden at the start.
            sf_Receive.Close()
            frmNavigator.DefInstance.Visible = True
        End Try
    End Sub
#End Region

End Class
