' Builds a tab-delimited export file from the records chosen on the main update form, then either
' leaves it in a folder the user picks or emails it as an attachment and deletes it.
' gp_CreateOther drives the run: it writes a header line and then calls one fp_Send routine per
' record type whose module-level count is above zero. Each routine appends lines to the shared
' OutputStream and sets fb_DataOK; fp_SendExpGrp is one of them and writes expense groups, group
' details and expenses. The module-level SQL strings, counts and OutputStream must be prepared
' before gp_CreateOther is called.
Option Strict Off
Option Explicit On

Imports System.Net
Imports System.Net.Mail
Imports System.IO
Imports System.Text

Partial Module mdlGproc

    'Added 7.2

    Public Sub gp_CreateOther(ByVal frmForm As Form)

        ' The progress form stays open for the whole run; the outer Finally closes it on every
        ' exit path, including each Exit Sub inside the Try.
        Dim frm As New frmSendReceive
        Dim iFileCounter As Integer
        Dim sAttachment As String
        Dim sHeader As String

        Dim sBody As String
        Dim sAuth As String

        Try
            ' Default mail body, kept when the file is emailed; the Email Later branch replaces it
            ' with a message that shows the saved path.
            sBody = "The following file was sent by BillQuick eTools" & vbCrLf & "Other Entries for BillQuick eTools" & vbCrLf
            ' Module-level counters are reset so the routines called below start counting from
            ' zero.
            ifsCount = 0 'initialize file segment count

            iCount = 0

            ' If every selection query is blank there is nothing to export, so the run stops
            ' before any file is created.
            If sSQLCl.Trim = "" And sSQLPr.Trim = "" And sSQLAc.Trim = "" And sSQLAGID.Trim = "" And sSQLEx.Trim = "" And sSQLEXGID.Trim = "" And sSQLEV.Trim = "" And sSQLEGID.Trim = "" And sSQLPC.Trim = "" And sSQLTR.Trim = "" Then
                MessageBox.Show("No records selected", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' An address check applies only when the file is to be emailed; with Email Later
            ' checked, blank From and To fields are accepted.
            If frmMainUpdate.DefInstance.chkSkipEmail.CheckState = CheckState.Unchecked And (frmMainUpdate.DefInstance.Txt_From.Text.Trim = "" Or frmMainUpdate.DefInstance.txt_To.Text.Trim = "") Then
                MessageBox.Show("Email From and To cannot be blank", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The navigator is hidden while the export runs and shown again in the outer Finally.
            frmNavigator.DefInstance.Visible = False

            frm.PictureBox1.Visible = True
            frm.PictureBox2.Visible = False
            frm.UltraLabel2.Text = frm.UltraLabel2.Text & gs_DBName
            frm.Show()

            Dim sMes As String
            ' A timestamp down to the second goes into the file name, so runs by the same user in
            ' different seconds get different files.
            sMes = Format(Now, "dd MMM yyy HHmmss")
            ' A null or empty user ID falls back to SUPERVISOR so the file name always has a user
            ' part.
            If IsDBNull(gs_UserID) OrElse gs_UserID = String.Empty Then 'Added for 5.2.0
                gs_UserID = "SUPERVISOR"
            End If
            ' The leading backslash lets this name be appended directly to a folder path in either
            ' branch below.
            sAttachment = "\" & UCase(gs_UserID) & "_" & sMes & ".ot"
            Dim myDialog As FolderBrowserDialog
            ' With Email Later checked the file goes to a folder the user picks; cancelling the
            ' dialog leaves SelectedPath empty and ends the run.
            If frmMainUpdate.DefInstance.chkSkipEmail.CheckState = CheckState.Checked Then
                Try

                    myDialog = New FolderBrowserDialog
                    myDialog.ShowDialog()
                    If myDialog.SelectedPath = "" Then
                        MessageBox.Show("Please select the path for the file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    sAttachment = myDialog.SelectedPath & sAttachment
                Catch ex As Exception
                End Try
            Else
                ' When the file is to be emailed it is written under the application path and
                ' deleted after sending.
                sAttachment = AppPath & sAttachment
            End If

            iFileCounter = 1

            FileName = sAttachment
            ' Append is False, so an existing file of the same name is overwritten;
            ' Encoding.Default writes in the system ANSI code page.
            OutputStream = New StreamWriter(FileName, False, Encoding.Default)

            ' The header is a single tab-separated line: a fixed tag, the file counter, the
            ' version, the send time, the source database, sHeader and a closing marker.
            MyDataHeader = "eUpdate"
            MyDataHeader = MyDataHeader & vbTab & CStr(iFileCounter)
            MyDataHeader = MyDataHeader & vbTab & "File Sent Using eTools Version " & gs_Version
            MyDataHeader = MyDataHeader & vbTab & "Sent on: " & FormatDateTime(Now, DateFormat.LongDate) & "  " & FormatDateTime(Now, DateFormat.LongTime)
            MyDataHeader = MyDataHeader & vbTab & "Using data from: " & gs_DBName
            MyDataHeader = MyDataHeader & vbTab & sHeader

            MyDataHeader = MyDataHeader & vbTab & "END OF HEADER DATA"
            OutputStream.WriteLine(MyDataHeader)
            '------------------------------------------------------------------

            'cGlobalClass Process
            If rsEVCount > 0 Then
                ' Each section uses the same pattern: Maximum is set to the section's row count,
                ' the routine moves Value as it writes, and Value is then set to Maximum to show
                ' the section as complete.
                frm.UltraProgressBar1.Maximum = CInt(rsEVCount)
                ' Either group option sends groups through fp_SendEmpOrVenGrp; otherwise
                ' individual employees and vendors are sent.
                If frmMainUpdate.DefInstance.OptEmpGrp.Checked = True Or frmMainUpdate.DefInstance.OptVenGrp.Checked = True Then
                    fp_SendEmpOrVenGrp(frm)
                Else
                    fp_SendEmpVen(frm)
                End If

                frm.UltraProgressBar1.Value = CInt(rsEVCount)
            End If

            ' Security data is written on every run, whatever the counts.
            fp_SendSecurity() 'used for 4.3.1


            If rsCliContactCount > 0 Then 'New table added for Client Contacts
                frm.UltraProgressBar1.Maximum = CInt(rsCliContactCount)
                fp_sendClientContact(frm)
                frm.UltraProgressBar1.Value = CInt(rsCliContactCount)
            End If


            If rsCLCount > 0 Then
                frm.UltraProgressBar1.Maximum = CInt(rsCLCount)
                fp_sendClientdata(frm)
                frm.UltraProgressBar1.Value = CInt(rsCLCount)
            End If


            If rsFSPRcount > 0 Then
                frm.UltraProgressBar1.Maximum = CInt(rsFSPRcount)
                fp_sendFeeSchedule(frm)
                frm.UltraProgressBar1.Value = CInt(rsFSPRcount)
            End If

            If rsEFSPRcount > 0 Then
                frm.UltraProgressBar1.Maximum = CInt(rsEFSPRcount)
                fp_SendExpFeeSchedule(frm)
                frm.UltraProgressBar1.Value = CInt(rsEFSPRcount)
            End If

            If rsBudgetCount > 0 Then
                frm.UltraProgressBar1.Maximum = CInt(rsBudgetCount)
                fp_SendBudgetDetails(frm)
                frm.UltraProgressBar1.Value = CInt(rsBudgetCount)
            End If
            'if there is no data to send, then exit
            If Not fb_DataOK Then
                Exit Sub
            End If
            ' Cleared before the second group of sections so the flag reflects only routines that
            ' run after this point.
            fb_DataOK = False
            '-------------------------------------------------------------------------------

            'cProject Process
            If rsPRCount > 0 Then
                frm.UltraProgressBar1.Maximum = CInt(rsPRCount)
                fp_sendProjectdata(frm)
                frm.UltraProgressBar1.Value = CInt(rsPRCount)
            End If

            '---------------------------------------------------------------------------------
            'cActivity Process
            If rsACCount > 0 Then
                frm.UltraProgressBar1.Maximum = CInt(rsACCount)
                If frmMainUpdate.DefInstance.optActiivtyGrp.Checked = True Then
                    fp_SendActGrp(frm)
                Else
                    fp_sendActivitydata(frm)
                End If
                frm.UltraProgressBar1.Value = CInt(rsACCount)
            End If
            'cExpense Process
            '------------------------------------------------------------------
            If rsECCount > 0 Then
                frm.UltraProgressBar1.Maximum = CInt(rsECCount)
                If frmMainUpdate.DefInstance.optExpenseGrp.Checked = True Then
                    fp_SendExpGrp(frm)
                Else
                    fp_sendExpensedata(frm)
                End If
                frm.UltraProgressBar1.Value = CInt(rsECCount)
            End If

            'Add on for code that handles the PC handling Send
            If rsPCCount > 0 Then
                frm.UltraProgressBar1.Maximum = CInt(rsPCCount)
                fp_SendProjControl(frm)
                frm.UltraProgressBar1.Value = CInt(rsPCCount)
            End If


            'Add on for code that handles Collections
            If rsTRCount > 0 Then
                frm.UltraProgressBar1.Maximum = CInt(rsTRCount)
                fp_SendTerms(frm)
                frm.UltraProgressBar1.Value = CInt(rsTRCount)
            End If
            '------------------------------------------

            OutputStream.Close()
            ' In Email Later mode the file is kept, the user is told where it is, and the run ends
            ' without emailing.
            If frmMainUpdate.DefInstance.chkSkipEmail.CheckState = CheckState.Checked Then
                sBody = "The selected data was saved to this file " & vbLf & vbLf
                sBody = sBody & sAttachment & vbLf & vbLf
                sBody = sBody & "You can send this file via email using your email" & vbLf
                sBody = sBody & "program. If you prefer to email directly from this" & vbLf
                sBody = sBody & "program, you must uncheck the 'Email Later' option." & vbLf
                MessageBox.Show(sBody, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim iLength As Long
            ' The file is opened only to read its byte length and is closed straight away.
            Dim fs As FileStream = File.OpenRead(FileName)
            iLength = fs.Length
            fs.Close()
            ' Floating division is used, so 1,048,577 bytes gives about 1024.001 and shows the
            ' warning, while 1,048,576 bytes does not.
            If iLength / 1024 > 1024 Then
                MessageBox.Show("Attachment size is more than 2 MB and will take a while to send it out.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            Dim eMail As New System.Net.Mail.MailMessage
            Dim eMailAttach As New System.Net.Mail.Attachment(FileName)
            Dim eMailClient As New System.Net.Mail.SmtpClient
            Dim creds As New NetworkCredential
            Dim sFrom As String
            Dim sTo As String
            Dim asSplit() As String

            sFrom = frmMainUpdate.DefInstance.Txt_From.Text.Trim
            sTo = frmMainUpdate.DefInstance.txt_To.Text.Trim

            ' Recipients are comma-separated; each piece becomes its own MailAddress.
            asSplit = Split(sTo, ",")

            Try
                With eMail
                    .From = New MailAddress(sFrom)
                    Dim j As Integer
                    ' A malformed or empty piece, such as one left by a trailing comma, makes
                    ' MailAddress throw, which sends control to the Catch below.
                    For j = 0 To asSplit.Length - 1
                        .To.Add(New MailAddress(asSplit(j)))
                    Next
                    .Subject = frmMainUpdate.DefInstance.Txt_Subj.Text.Trim
                    .Body = sBody
                    .Attachments.Add(eMailAttach)
                End With
            Catch
                ' On a bad address the attachment is released and the file deleted before the
                ' exception is rethrown; the outer Finally still closes the progress form.
                eMailAttach.Dispose()
                Kill(FileName)
                Throw
            End Try

            ' Port, delivery and credential settings are applied only when Authenticate is stored
            ' as true; the server is read again below in any case. CBool throws on text that is
            ' not a boolean.
            sAuth = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", "")
            If sAuth <> "" Then
                If CBool(sAuth) Then
                    sAuth = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
                    If sAuth <> "" Then
                        eMailClient.Host = sAuth
                    End If

                    sAuth = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPPort", "")
                    If sAuth <> "" Then
                        ' CInt throws if the stored port is not numeric.
                        eMailClient.Port = CInt(sAuth)
                    End If

                    sAuth = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "DeliveryMethod", "")
                    If sAuth <> "" Then
                        Select Case UCase(sAuth)
                            Case "NETWORK"
                                eMailClient.DeliveryMethod = SmtpDeliveryMethod.Network

                            Case "SPECIFIED PICKUP DIRECTORY"
                                ' The pickup directory is read from the ET90 key, not from
                                ' gs_BQKey like the other settings.
                                eMailClient.PickupDirectoryLocation = gf_GetRegSetting("ET90", "frmEmailSettings", "PickupDirectory", "")
                                eMailClient.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory

                            Case "PICKUP FROM IIS"
                                eMailClient.DeliveryMethod = SmtpDeliveryMethod.PickupDirectoryFromIis

                            Case Else
                                eMailClient.DeliveryMethod = SmtpDeliveryMethod.Network
                        End Select
                    End If

                    sAuth = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authentication", "")
                    If sAuth <> "" Then
                        Select Case UCase(sAuth)
                            Case "ANONYMOUS"
                                ' UseDefaultCredentials sends the current Windows user's
                                ' credentials.
                                eMailClient.UseDefaultCredentials = True

                            Case "BASIC"
                                eMailClient.UseDefaultCredentials = False
                                sAuth = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
                                If sAuth <> "" Then
                                    creds.UserName = sAuth
                                End If
                                sAuth = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", "")
                                If sAuth <> "" Then
                                    ' The stored password is kept encrypted in the registry and is
                                    ' decrypted with DoDecrypt only when it is applied.
                                    creds.Password = DoDecrypt(sAuth)
                                End If
                                ' The credential is assigned even if either registry value was
                                ' blank, in which case that property keeps its default.
                                eMailClient.Credentials = creds

                            Case "NTLM"
                                eMailClient.UseDefaultCredentials = True

                            Case Else
                                eMailClient.UseDefaultCredentials = True
                        End Select
                    End If
                End If
            End If

            sAuth = gf_GetRegSetting("ET90", "frmEmailSettings", "UseSSL", "")
            ' AndAlso keeps CBool from running on an empty value, so a missing UseSSL setting
            ' means SSL is off.
            eMailClient.EnableSsl = sAuth <> "" AndAlso CBool(sAuth)
            ' The server is applied whether or not Authenticate was set, so a stored host is
            ' always used.
            sAuth = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
            If sAuth <> "" Then
                eMailClient.Host = sAuth
            End If

            ' Send failures are shown to the user and not rethrown, so the cleanup below still
            ' runs.
            Try
                frm.UltraLabel1.Text = "Sending user information..."
                eMailClient.Send(eMail)
                frm.UltraLabel1.Text = "Done!"
                MessageBox.Show("Your email has been successfully sent!", "Email Send Status", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Email Not Sent!", MessageBoxButtons.OK)
            Finally
            End Try

            Try
                ' Disposing the attachment releases its hold on the file so that Kill can delete
                ' it.
                eMailAttach.Dispose()
            Catch ex As Exception
            End Try
            Kill(FileName)
        Finally
            frm.Close()
            frmNavigator.DefInstance.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' Writes three lines to OutputStream when ChkExpense is unchecked: expense groups, group
    ''' members and expense records. Each line starts with a tag, lists the values tab-separated
    ''' with null fields written as empty text, and ends with a closing tag. For example, two groups
    ''' give &lt;XG&gt;, tab, G1, tab, name1, tab, G2, tab, name2, tab, &lt;XG/&gt;. fb_DataOK is
    ''' set True when the routine finishes without error, even if the section is skipped, and False
    ''' when an error other than 94 is handled. The progress bar takes its maximum from rsECCount,
    ''' which the caller sets.
    ''' </summary>
    Public Sub fp_SendExpGrp(ByRef objProg As frmSendReceive)
        Dim Rs As OleDb.OleDbCommand
        Dim rsDb As OleDb.OleDbDataReader
        On Error GoTo ErrHandler

        'Record 'E' to file based on ID numbers
        If frmMainUpdate.DefInstance.ChkExpense.CheckState <> CheckState.Checked Then
            ' Rebuilt before the group sections are read, so they follow the same choice as the
            ' expenses below.
            If isDirtyExpense Then fp_BuildSQLString("EXP")
            'Initialize counter for file segments
            iexgCount = 0

            ' Each section runs only when its query string is present and rsECCount is above zero.
            If sSQLEXGID <> "" Then
                If rsECCount > 0 Then
                    iCount = 0
                    Rs = New OleDb.OleDbCommand(sSQLEXGID, cnGlobal)
                    rsDb = Rs.ExecuteReader
                    MyDataExpGrp = ""
                    MyDataExpGrp = MyDataExpGrp & "<XG>"
                    Do While rsDb.Read
                        ' Concatenating with an empty string turns a DBNull field into empty text,
                        ' so a null value still fills its column.
                        MyDataExpGrp = MyDataExpGrp + vbTab & rsDb("XGID") & ""
                        MyDataExpGrp = MyDataExpGrp + vbTab & rsDb("XGName") & ""
                        iCount = iCount + 1

                        objProg.UltraLabel1.Text = "Writing Employee Group " & iCount & " of " & rsECCount
                        objProg.UltraProgressBar1.Value = CInt(iCount)
                        objProg.Refresh()
                    Loop
                    MyDataExpGrp = MyDataExpGrp + vbTab & "<XG/>"

                    OutputStream.WriteLine(MyDataExpGrp)
                    rsDb.Close()
                    rsDb = Nothing
                    Rs.Dispose()
                End If
            End If

            If frmMainUpdate.DefInstance.ChkExpense.CheckState <> CheckState.Checked Then
                If sSQLEXGD <> "" Then
                    If rsECCount > 0 Then
                        iCount = 0
                        Rs = New OleDb.OleDbCommand(sSQLEXGD, cnGlobal)
                        rsDb = Rs.ExecuteReader
                        MyDataExpGrpDet = ""
                        MyDataExpGrpDet = MyDataExpGrpDet & "<XGD>"
                        Do While rsDb.Read
                            ' ToString also gives empty text for DBNull, the same result as the
                            ' concatenation used for the other fields.
                            MyDataExpGrpDet = MyDataExpGrpDet + vbTab & rsDb("XGDetailID").ToString
                            MyDataExpGrpDet = MyDataExpGrpDet + vbTab & rsDb("ExpID") & ""
                            MyDataExpGrpDet = MyDataExpGrpDet + vbTab & rsDb("XGID") & ""


                            iCount = iCount + 1

                            objProg.UltraLabel1.Text = "Writing Expense Group " & iCount & " of " & rsECCount
                            objProg.Refresh()
                        Loop
                        MyDataExpGrpDet = MyDataExpGrpDet + vbTab & "<XGD/>"
                        OutputStream.WriteLine(MyDataExpGrpDet)
                        rsDb.Close()
                        rsDb = Nothing
                        Rs.Dispose()

                    End If
                End If


                ' Holds the ExpIDs already written during this call, so an expense returned more
                ' than once by the query is written only once.
                Dim sDupAvoid As New ArrayList
                '---added for 7.2 

                If isDirtyExpense = True Then
                    ' The expense query is rebuilt if the selection changed, so sSQLEx matches the
                    ' current choices.
                    fp_BuildSQLString("EXP")
                End If
                '---------------------------addition ends -----------
                If sSQLEx <> "" And frmMainUpdate.DefInstance.ChkExpense.CheckState = CheckState.Unchecked Then
                    If rsECCount > 0 Then
                        iCount = 0
                        Rs = New OleDb.OleDbCommand(sSQLEx, cnGlobal)
                        rsDb = Rs.ExecuteReader
                        MyDataExpense = ""
                        ' Unlike the group lines, the expense line starts with a tab before its
                        ' tag.
                        MyDataExpense = MyDataExpense & vbTab & "<E>"
                        Do While rsDb.Read
                            Cursor.Current = Cursors.WaitCursor
                            Dim YU As String
                            YU = rsDb("ExpID") & ""
                            ' A duplicate skips all its fields but still reaches NextRec, so it is
                            ' counted in iCount.
                            If sDupAvoid.Contains(YU) = True Then
                                GoTo NextRec
                            Else
                                sDupAvoid.Add(YU)
                                ' Each record writes 17 fields in a fixed order, starting with
                                ' ExpID and ending with ExpenseAccountID; whatever reads the file
                                ' must use the same order.
                                MyDataExpense = MyDataExpense + vbTab & YU & ""
                                MyDataExpense += vbTab & rsDb("ExpCode") & ""
                                MyDataExpense += vbTab & rsDb("ExpSub") & ""
                                MyDataExpense += vbTab & rsDb("ExpDescription") & ""
                                ' An empty multiplier box writes the cost as stored; otherwise the
                                ' cost is multiplied by the box's text, which is converted to a
                                ' number under Option Strict Off. For example, a cost of 10 with
                                ' 1.5 in the box gives 15.
                                If frmMainUpdate.DefInstance.txtCurMulExp.Text = "" Then
                                    MyDataExpense = MyDataExpense + vbTab & rsDb("ExpCost") & ""
                                Else
                                    If IsDBNull(rsDb("ExpCost")) = False Then
                                        MyDataExpense = MyDataExpense + vbTab & rsDb("ExpCost") * frmMainUpdate.DefInstance.txtCurMulExp.Text
                                    Else
                                        ' A null cost with a multiplier set writes only the tab,
                                        ' so later columns stay in place.
                                        MyDataExpense = MyDataExpense & vbTab
                                    End If
                                End If
                                MyDataExpense = MyDataExpense + vbTab & rsDb("ExpMarkup") & ""
                                MyDataExpense = MyDataExpense + vbTab & rsDb("ExpBillable") & ""
                                MyDataExpense = MyDataExpense + vbTab & rsDb("Tax1_Rate") & ""
                                MyDataExpense = MyDataExpense + vbTab & rsDb("Tax2_Rate") & ""
                                MyDataExpense = MyDataExpense + vbTab & rsDb("Tax3_Rate") & ""
                                MyDataExpense = MyDataExpense + vbTab & rsDb("QBLinkID") & ""
                                MyDataExpense = MyDataExpense + vbTab & rsDb("Reimbursable") & ""

                                MyDataExpense = MyDataExpense + vbTab & rsDb("IsInActive") & ""
                                ' When chkMemoEC is checked the memo is left out, but its tab is
                                ' still written so the column count does not change.
                                If frmMainUpdate.DefInstance.chkMemoEC.Checked = False Then
                                    MyDataExpense = MyDataExpense + vbTab & rsDb("Exp_Memo") & "".Replace("'", "''")
                                Else
                                    MyDataExpense = MyDataExpense & vbTab
                                End If

                                'Add new for Timetrak3
                                MyDataExpense = MyDataExpense + vbTab & rsDb("ExpType") & ""
                                MyDataExpense = MyDataExpense + vbTab & rsDb("IncomeAccountID") & ""
                                MyDataExpense = MyDataExpense + vbTab & rsDb("ExpenseAccountID") & ""

                            End If
' Both written and duplicate records land here; DoEvents keeps the form responsive during long
' reads.
NextRec:
                            iCount = iCount + 1

                            'added for 6.0.1
                            Application.DoEvents()  ' 9.0
                        Loop
                        MyDataExpense = MyDataExpense + vbTab & "<E/>"

                        ' All expenses go out as a single line, written once the reader is
                        ' exhausted.
                        OutputStream.WriteLine(MyDataExpense)

                        rsDb.Close()
                        rsDb = Nothing
                        Rs.Dispose()
                        Rs = Nothing
                    End If
                End If
            End If
        End If


        ' Reached on every normal exit, including when ChkExpense is checked and nothing was
        ' written.
        fb_DataOK = True
        Exit Sub
ErrHandler:
        ' Error 94 is VB's Invalid use of Null; Resume Next skips only the statement that raised
        ' it and continues writing.
        If Err.Number = 94 Then Resume Next

        MsgBox("Error number " & Err.Number & " Occurred in sending Expense Group Information. ", MsgBoxStyle.OkOnly, "Error")
        fb_DataOK = False
        ' From here, errors raised during cleanup are ignored so that both the reader and the
        ' command get a chance to close.
        On Error Resume Next
        If rsDb IsNot Nothing Then rsDb.Close()
        If Rs IsNot Nothing Then Rs.Dispose()
    End Sub

End Module
