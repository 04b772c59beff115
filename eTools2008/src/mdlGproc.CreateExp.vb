' Exports the expense rows selected by the query in gs_sSQLExp to a tab-separated text file, then
' either leaves the file in a folder the user picks or emails it as an attachment and deletes it.
' The query is first rewritten into a COUNT to size the progress dialog. It is then run again to
' build one long string: a header, one block of fields per row, and a trailer. SMTP settings are
' read from the registry through gf_GetRegSetting. The method depends on shared state: gs_sSQLExp,
' gs_UserID, an already open cnGlobal, the module-level iCount and the controls of
' frmMainExpense.DefInstance.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Module mdlGproc

    Public Sub gp_CreateExp(ByVal frmForm As Windows.Forms.Form)
        Dim s_Body As String
        Dim s_path As String
        Dim lngLength As Long
        Dim iTotalRecCount As Integer
        Dim fs As IO.FileStream
        Dim objReader As IO.StreamWriter

        Dim l_Con As OleDbConnection
        Dim l_Rs As OleDbDataReader
        Dim l_Cmd As OleDbCommand
        Dim s As String
        Dim s_Filter As String

        ' The progress form is created before the Try so that the Finally block can close it on
        ' every exit. That includes each Exit Sub inside the Try, because Finally also runs on
        ' those.
        Dim opfDialog As New frmSendReceive
        Try
            Dim s_MailBody As String = "The following file was sent by BillQuick eTools" & vbCrLf &
                                        "Expense Entries for BillQuick eTools" & vbCrLf

            If gs_sSQLExp.Trim() = "" Then
                MessageBox.Show(("No records selected"), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Both addresses are required only when Email Later is unchecked. When the file is
            ' only saved, blank From and To fields are accepted.
            If ((frmMainExpense.DefInstance.chkSkipEmail.CheckState = System.Windows.Forms.CheckState.Unchecked) And (frmMainExpense.DefInstance.Txt_From.Text.Trim = "" Or frmMainExpense.DefInstance.txt_To.Text.Trim = "")) Then
                MessageBox.Show(("Email From and To cannot be blank"), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            '-----------------------------------------------------------------------------
            Dim dDate As String = Format(Now, "dd MMM yyy HHmmss")
            ' A missing user id falls back to SUPERVISOR so the file name never starts with an
            ' empty prefix.
            If (IsDBNull(gs_UserID) OrElse gs_UserID = String.Empty) Then
                gs_UserID = "SUPERVISOR"
            End If

            ' The leading backslash lets the name be appended straight to a folder path, for
            ' example "\ADMIN_" followed by the "dd MMM yyy HHmmss" timestamp and ".el".
            dDate = "\" & UCase(gs_UserID) & "_" & dDate & ".el"

            'Check email later checkbox. if checked show file location browse dialog.
            If frmMainExpense.DefInstance.chkSkipEmail.CheckState = CheckState.Checked Then
                ' Cancelling the folder dialog leaves SelectedPath empty, which stops the export
                ' before any file is created.
                Try
                    Dim dgFile As New Windows.Forms.FolderBrowserDialog()
                    dgFile.ShowDialog()
                    If dgFile.SelectedPath = "" Then
                        MessageBox.Show("Please select the path for the file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    dDate = dgFile.SelectedPath & dDate
                Catch ex As Exception
                End Try
            Else
                ' When emailing, the file is written under AppPath. It is deleted after the send
                ' attempt.
                dDate = AppPath & dDate
            End If
            '------------------------------------
            iTotalRecCount = 1
            s_path = dDate
            ' Passing False overwrites any file already at that path. Encoding.Default writes text
            ' in the system's ANSI code page.
            objReader = New IO.StreamWriter(s_path, False, System.Text.Encoding.Default)
            s = gs_sSQLExp
            ' The count query is derived by text substitution. For example, "SELECT * FROM
            ' ExpenseLog WHERE x ORDER BY ExpenseLog.ELDate" becomes "SELECT
            ' COUNT(ExpenseLog.ELDate) FROM ExpenseLog WHERE x ". This works only if "*" appears
            ' just in the select list and the ORDER BY text matches exactly.
            s_Filter = Replace(s, "*", "COUNT(ExpenseLog.ELDate)", 1, -1, CompareMethod.Binary)
            s_Filter = Replace(s_Filter, "ORDER BY ExpenseLog.ELDate", " ", 1, -1, CompareMethod.Binary)
            l_Con = cnGlobal
            l_Cmd = New OleDbCommand(s_Filter, l_Con)
            ' ExecuteScalar returns an Object, which Option Strict Off converts to Integer here.
            ' The shared connection must already be open.
            iTotalRecCount = l_Cmd.ExecuteScalar()
            l_Cmd = Nothing

            If iTotalRecCount <= 0 Then
                MessageBox.Show("No records selected", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The navigator is hidden while the export runs. The outer Finally makes it visible
            ' again.
            frmNavigator.DefInstance.Visible = False
            opfDialog.PictureBox1.Visible = True
            opfDialog.PictureBox2.Visible = False
            opfDialog.UltraLabel2.Text = opfDialog.UltraLabel2.Text & gs_DBName

            opfDialog.Show()
            ' The progress bar's range is the counted rows, so each row read advances it by one
            ' step.
            opfDialog.UltraProgressBar1.Maximum = iTotalRecCount

            'Default ver 4.02 11/28/05
            Dim s_ExpensExp As String = "eExpense"

            ' The header is tab-separated and follows "eExpense" with the row count, the program
            ' version, the send time, the database name and the date range. "END OF HEADER DATA"
            ' and then "<EL>" mark where the row data begins.
            s_ExpensExp = s_ExpensExp & vbTab & iTotalRecCount
            s_ExpensExp = s_ExpensExp & vbTab & "File Sent Using eTools Version " & gs_Version
            s_ExpensExp = s_ExpensExp & vbTab & "Sent on: " & FormatDateTime(Now, DateFormat.LongDate) & "  " & FormatDateTime(Now, DateFormat.LongTime)
            s_ExpensExp = s_ExpensExp & vbTab & "Using data from: " & gs_DBName
            Dim sDate As String
            Dim sDate1, sDate2 As Date
            ' The date range text is for display only. The rows themselves come from gs_sSQLExp as
            ' built elsewhere.
            If frmMainExpense.DefInstance.optFromDate.Checked = True Then
                sDate1 = frmMainExpense.DefInstance.cmbDate1.Value
                sDate2 = frmMainExpense.DefInstance.cmbDate2.Value
                sDate = "Date range from " & sDate1.Date & " to " & sDate2.Date
            Else
                sDate = "Date range = All "
            End If
            s_ExpensExp = s_ExpensExp & vbTab & sDate

            s_ExpensExp = s_ExpensExp & vbTab & "END OF HEADER DATA"

            l_Cmd = New OleDbCommand(gs_sSQLExp, l_Con)
            l_Rs = l_Cmd.ExecuteReader
            ' iCount is a module-level counter shared with other code. It is reset here and again
            ' after writing.
            iCount = 0

            'Write Data
            'Default ver 4.02 11/28/06
            s_ExpensExp = s_ExpensExp & vbTab & "<EL>"

            ' No line break separates records. Each row adds exactly 33 tab-prefixed fields, and
            ' every branch below appends one tab, so a reader can split the data by that fixed
            ' count.
            While l_Rs.Read
                Windows.Forms.Cursor.Current = Cursors.WaitCursor

                'Default ver 4.02 11/28/05
                s_ExpensExp = s_ExpensExp & vbTab & l_Rs("ELID").ToString

                s_ExpensExp += vbTab & l_Rs("employeeid") & ""

                s_ExpensExp += vbTab & l_Rs("ProjectID") & ""

                s_ExpensExp += vbTab & l_Rs("ExpID") & ""

                s_ExpensExp += vbTab & l_Rs("ELDescription")

                ' A blank multiplier exports the stored cost. Otherwise the multiplier text is
                ' converted implicitly, so cost 10 with "1.5" exports 15. A null cost leaves the
                ' field empty.
                If frmMainExpense.DefInstance.txtCurMul.Text = "" Then
                    s_ExpensExp += vbTab & l_Rs("ELCost") & ""
                Else
                    If Not IsDBNull(l_Rs("ELCost")) Then
                        s_ExpensExp += vbTab & l_Rs("ELCost") * frmMainExpense.DefInstance.txtCurMul.Text
                    Else
                        s_ExpensExp = s_ExpensExp & vbTab
                    End If
                End If
                s_ExpensExp += vbTab & l_Rs("ELMarkup")
                s_ExpensExp += vbTab & l_Rs("ELBillable")
                ' The charge amount is exported as stored only when no multiplier is given. The
                ' recomputed branch applies otherwise.
                If frmMainExpense.DefInstance.txtCurMul.Text = "" Then
                    s_ExpensExp += vbTab & l_Rs("ELChgAmt")
                Else
                    If Not IsDBNull(l_Rs("ELChgAmt")) Then
                        Dim dblCurCost As Double = If(IsDBNull(l_Rs("ELCost")), 0, l_Rs("ELCost")) * frmMainExpense.DefInstance.txtCurMul.Text
                        ' Here the charge is recomputed from the converted cost rather than scaled
                        ' from the stored amount. For example, cost 10, multiplier 1.5, units 2,
                        ' markup 20, taxes 5+3+0: 15 * 2 * 1.2 * 1.08 = 38.88. A null value counts
                        ' as 0.
                        Dim dblELChgAmt As Double = dblCurCost * If(IsDBNull(l_Rs("ELUnits")), 0, l_Rs("ELUnits")) * (1 + (If(IsDBNull(l_Rs("ELMarkup")), 0, l_Rs("ELMarkup")) / 100)) * _
                            (1 + (If(IsDBNull(l_Rs("ELTax1")), 0, l_Rs("ELTax1")) + If(IsDBNull(l_Rs("ELTax2")), 0, l_Rs("ELTax2")) + If(IsDBNull(l_Rs("ELTax3")), 0, l_Rs("ELTax3"))) / 100)
                        s_ExpensExp = s_ExpensExp & vbTab & dblELChgAmt
                    Else
                        s_ExpensExp = s_ExpensExp & vbTab
                    End If
                End If
                ' When chkMemo is checked, the memo is replaced by an empty field. The tab is
                ' still written so later columns keep their positions.
                If frmMainExpense.DefInstance.chkMemo.Checked = False Then
                    s_ExpensExp += vbTab & l_Rs("ELMemo") & "".Replace("'", "''")
                Else
                    s_ExpensExp = s_ExpensExp & vbTab
                End If
                s_ExpensExp += vbTab & l_Rs("ELBilled") & ""
                s_ExpensExp += vbTab & l_Rs("ELDate") & ""
                s_ExpensExp += vbTab & l_Rs("TransactionID")
                s_ExpensExp += vbTab & l_Rs("ELUnits")
                s_ExpensExp += vbTab & l_Rs("TransNumOld")
                s_ExpensExp += vbTab & l_Rs("ELMemoFlag")
                s_ExpensExp += vbTab & l_Rs("ELPosted") & ""
                s_ExpensExp += vbTab & l_Rs("ELFlag1")
                s_ExpensExp += vbTab & l_Rs("ELFlag2")
                s_ExpensExp += vbTab & l_Rs("ELFlag3")
                s_ExpensExp += vbTab & l_Rs("ELTax1")
                s_ExpensExp += vbTab & l_Rs("ELTax2")
                s_ExpensExp += vbTab & l_Rs("ELTax3")
                s_ExpensExp += vbTab & l_Rs("ELTaxFlag")
                s_ExpensExp += vbTab & l_Rs("Reimbursable")
                s_ExpensExp += vbTab & l_Rs("ELPaid")
                s_ExpensExp += vbTab & l_Rs("isSub")
                s_ExpensExp += vbTab & l_Rs("QBLinkID")
                s_ExpensExp += vbTab & l_Rs("ApprovedBy")
                s_ExpensExp += vbTab & l_Rs("ApprovalStatus")
                s_ExpensExp += vbTab & l_Rs("WUD")
                s_ExpensExp += vbTab & l_Rs("ShowMemoOnInvoice")
                s_ExpensExp += vbTab & l_Rs("ShowMemoOnJournal")

                ' The progress value and label are set before iCount is incremented. The first row
                ' therefore shows "Writing Record 0 of N".
                opfDialog.UltraProgressBar1.Value = CInt(iCount)

                opfDialog.UltraLabel1.Text = "Writing Record " & iCount & " of " & iTotalRecCount
                opfDialog.Refresh()
                iCount = iCount + 1
                ' DoEvents lets the progress dialog repaint during a long read loop.
                System.Windows.Forms.Application.DoEvents()
            End While

            'Output Trailer
            s_ExpensExp = s_ExpensExp & vbTab & "<EL/>"
            ' The whole export, from header through "<EL/>", is written as a single line.
            objReader.WriteLine(s_ExpensExp)

            ' The writer is closed before the file is reopened for its size and attached to the
            ' message.
            objReader.Close()
            iCount = 0
            l_Rs.Close()
            l_Rs = Nothing
            l_Cmd.Dispose()

            ' In Email Later mode, dDate now holds the full saved path. The message shows it and
            ' the file is kept. Exit Sub still runs the Finally block.
            If frmMainExpense.DefInstance.chkSkipEmail.CheckState = CheckState.Checked Then
                s_Body = "The selected data was saved to this file " & vbLf & vbLf
                s_Body = s_Body & dDate & vbLf & vbLf
                s_Body = s_Body & "You can send this file via email using your email" & vbLf
                s_Body = s_Body & "program. If you prefer to email directly from this" & vbLf
                s_Body = s_Body & "program, you must uncheck the 'Email Later' option." & vbLf

                MessageBox.Show((s_Body), "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Check Attachment size
            fs = System.IO.File.OpenRead(s_path)
            ' The warning threshold is 1,048,576 bytes. For example, a 1,500,000-byte file gives
            ' 1.43 after both divisions and triggers the warning.
            lngLength = fs.Length
            fs.Close()

            If (lngLength / 1024) / 1024 > 1 Then
                MessageBox.Show(("Attachment size is more than 2 MB and will take a while to send it out."), "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            'email code goes here
            Dim msg As New System.Net.Mail.MailMessage()  ' Email Message object
            Dim att As System.Net.Mail.Attachment = New System.Net.Mail.Attachment(s_path)  ' Attachment object
            Dim SmtpMail As New System.Net.Mail.SmtpClient()
            Dim Credentials As New System.Net.NetworkCredential()
            Dim sSmtpEmailTo, sSmtpEmailFrom As String
            Dim strValue As String
            sSmtpEmailTo = frmMainExpense.DefInstance.txt_To.Text.Trim()
            ' Recipients are split on commas and each piece becomes one MailAddress. A malformed
            ' piece throws inside the Try below.
            Dim MyArray() As String = Split(sSmtpEmailTo, ",")
            sSmtpEmailFrom = frmMainExpense.DefInstance.Txt_From.Text.Trim()
            Try
                With msg
                    .From = New System.Net.Mail.MailAddress(sSmtpEmailFrom)

                    For intCnt As Integer = 0 To MyArray.Length - 1
                        .To.Add(New System.Net.Mail.MailAddress(MyArray(intCnt)))
                    Next

                    .Subject = frmMainExpense.DefInstance.Txt_Subj.Text.Trim()
                    .Body = s_MailBody
                    .Attachments.Add(att)
                End With
            Catch
                ' Disposing the attachment first releases its hold on the file so Kill can delete
                ' it. The exception is then rethrown to the outer handler.
                att.Dispose()
                Kill(s_path)
                Throw
            End Try

            ' An empty default means the setting is unset. The SmtpClient's own value is then left
            ' in place.
            strValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", "")
            ' The stored port, delivery method and credentials are applied only when
            ' Authenticate is true; the host is read again below in any case.
            If (strValue <> "") Then
                ' CBool is applied to the stored text, so values such as "True" or "False" are
                ' expected.
                If (CBool(strValue) = True) Then
                    'Get Email Settings
                    'Get SMTP Server
                    strValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
                    If (strValue <> "") Then SmtpMail.Host = strValue
                    'Get port
                    strValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPPort", "")
                    ' The port text is assigned to an Integer property through implicit
                    ' conversion.
                    If (strValue <> "") Then SmtpMail.Port = strValue
                    'Get delivery method
                    strValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "DeliveryMethod", "")
                    If (strValue <> "") Then
                        Select Case UCase(strValue)
                            Case "NETWORK"
                                SmtpMail.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
                            Case "SPECIFIED PICKUP DIRECTORY"
                                ' The pickup folder is read under the "ET90" key, not gs_BQKey.
                                ' The UseSSL flag below is read the same way.
                                SmtpMail.PickupDirectoryLocation = gf_GetRegSetting("ET90", "frmEmailSettings", "PickupDirectory", "")
                                SmtpMail.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.SpecifiedPickupDirectory
                            Case "PICKUP FROM IIS"
                                SmtpMail.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.PickupDirectoryFromIis
                            Case Else
                                SmtpMail.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
                        End Select
                    End If
                    ' Only BASIC sets explicit credentials. ANONYMOUS, NTLM and any other value
                    ' set UseDefaultCredentials to True.
                    strValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authentication", "")
                    If (strValue <> "") Then
                        Select Case UCase(strValue)
                            Case "ANONYMOUS"
                                SmtpMail.UseDefaultCredentials = True
                            Case "BASIC"
                                SmtpMail.UseDefaultCredentials = False
                                'Get Username
                                strValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
                                If (strValue <> "") Then Credentials.UserName = strValue
                                'Get Password
                                strValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", "")
                                If (strValue <> "") Then
                                    ' The stored password text is passed through DoDecrypt before
                                    ' it is used.
                                    Credentials.Password = DoDecrypt(strValue)
                                End If
                                ' The credentials are attached even when UserName or UserPassword
                                ' is unset. Those fields then keep their default values.
                                SmtpMail.Credentials = Credentials

                            Case "NTLM"
                                SmtpMail.UseDefaultCredentials = True
                            Case Else
                                SmtpMail.UseDefaultCredentials = True
                        End Select
                    End If

                End If
            End If

            ' support SSL
            strValue = gf_GetRegSetting("ET90", "frmEmailSettings", "UseSSL", "")
            ' AndAlso skips CBool when the setting is empty, which would otherwise throw on "".
            ' SSL stays off in that case.
            SmtpMail.EnableSsl = strValue <> "" AndAlso CBool(strValue)
            ' The host is read again here outside the Authenticate branch, so a stored server
            ' applies even when Authenticate is unset or false.
            strValue = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
            If (strValue <> "") Then SmtpMail.Host = strValue

            'send email
            Try
                opfDialog.UltraLabel1.Text = "Sending user information..."
                ' On success, the main expense form is closed and its DefInstance cleared if
                ' IsLoaded_frmMainExpense reports it loaded.
                SmtpMail.Send(msg)

                'success
                opfDialog.UltraLabel1.Text = "Done!"
                MessageBox.Show("Your email has been successfully sent!", "Email Send Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                If IsLoaded_frmMainExpense Then
                    frmMainExpense.DefInstance.Close()
                    frmMainExpense.DefInstance = Nothing
                End If


            Catch ex As Exception

                ' something went wrong to prevent the email delivery
                ' most possible suspects would be
                ' - user is not connected to internet 
                ' - for modem users, user is connected to internet but needs the ISP dial-up procedure
                ' - SMTP service provider does not grant access to your IP Address
                MessageBox.Show(ex.Message, "Email Not Sent!", MessageBoxButtons.OK)
            Finally


            End Try
            Try
                ' Disposal sits in its own Try so that a failure there cannot stop the file
                ' deletion that follows.
                att.Dispose()
            Catch ex As Exception

            End Try
            'email code ends

            Kill(s_path)

            Exit Sub
        Catch ex As Exception
            ' Any exception not handled above is reported through gp_ExceptionHandler. The steps
            ' after the point of failure do not run.
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        Finally
            ' This runs on every exit, including the early Exit Sub returns. It always closes the
            ' progress form and shows the navigator again.
            opfDialog.Close()
            frmNavigator.DefInstance.Visible = True
        End Try
    End Sub
End Module
