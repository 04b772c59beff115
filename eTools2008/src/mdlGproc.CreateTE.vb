' Exports the time entries chosen by the shared query gs_sSQLTE into a tab-separated .te file. It
' then either leaves the file in a folder the user picks, or emails it as an attachment and
' deletes it. The main time form supplies the choices: Email Later, sender, recipients, subject,
' currency multiplier, date range and memo option. A COUNT form of the same query sizes the header
' and progress bar before a reader streams the rows. SMTP settings come from registry values read
' through gf_GetRegSetting, and the navigator form stays hidden until Finally shows it again.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Net


Partial Module mdlGproc

    Public Sub gp_CreateTE(ByVal frmForm As System.Windows.Forms.Form)
        Dim cmdPrime As OleDb.OleDbCommand
        Dim cmdPrimeNavg As OleDb.OleDbCommand
        Dim sSQL As String
        Dim sSQLCheck As String
        Dim iRecCount As Integer
        Dim sTEdesc As String
        Dim sFrom As String
        Dim sTo As String
        Dim sMailAddress() As String
        Dim sMsg As String
        Dim sFileData As String
        Dim objWrite As IO.StreamWriter
        Dim rdrPrime As OleDb.OleDbDataReader
        Dim sFileName As String
        Dim sDateCreated As String
        Dim sDateRange As String
        Dim oFM As System.Windows.Forms.FolderBrowserDialog
        Dim FsizeL As Long
        Dim strSendFile As String
        Dim iMail As Integer
        Dim frmProgress As New frmSendReceive
        Dim cmdClientName As OleDbCommand
        Try
            sTEdesc = "The following file was sent by BillQuick eTools" & vbCrLf & "Time Entries for BillQuick eTools" & vbCrLf

            ' gs_sSQLTE is set elsewhere; an empty one means nothing was selected, so the method
            ' stops before any file is created.
            If gs_sSQLTE.Trim = "" Then
                MessageBox.Show("No records selected", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Sender and recipient are needed only when the file is to be emailed; with Email
            ' Later checked, both may stay blank.
            If frmMaintime.DefInstance.chkSkipEmail.CheckState = System.Windows.Forms.CheckState.Unchecked _
                    And (frmMaintime.DefInstance.Txt_From.Text.Trim = "" Or frmMaintime.DefInstance.txt_To.Text.Trim = "") Then
                MessageBox.Show("Email From and To cannot be blank", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The timestamp has no separators inside the time part, so two exports by the same
            ' user in different seconds get different file names.
            sDateCreated = Format(Now(), "dd MMM yyy HHmmss")

            ' An empty or DBNull user ID falls back to SUPERVISOR, so the file name has a user
            ' segment.
            If IsDBNull(gs_UserID) = True OrElse gs_UserID = String.Empty Then
                gs_UserID = "SUPERVISOR"
            End If
            ' The leading backslash lets the name be appended directly to either a chosen folder
            ' or AppPath, giving folder\USERID_timestamp.te.
            sFileName = "\" & UCase(gs_UserID) & "_" & sDateCreated & ".te"

            ' In Email Later mode the user picks where the file goes and it is kept there;
            ' otherwise it is written under AppPath and deleted after the send attempt.
            If frmMaintime.DefInstance.chkSkipEmail.CheckState = System.Windows.Forms.CheckState.Checked Then
                Try
                    oFM = New System.Windows.Forms.FolderBrowserDialog
                    oFM.ShowDialog()

                    ' A cancelled dialog leaves SelectedPath empty, which ends the export before
                    ' any file is opened.
                    If oFM.SelectedPath = "" Then
                        MessageBox.Show("Please select the path for the file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    sFileName = oFM.SelectedPath + sFileName
                Catch ex As Exception

                End Try

            Else
                sFileName = AppPath & sFileName
            End If
            iRecCount = 1
            sSQLCheck = sFileName
            ' The writer overwrites any file of the same name, because append is False, and writes
            ' in the system's default code page.
            objWrite = New IO.StreamWriter(sSQLCheck, False, System.Text.Encoding.Default)
            ''get Row Count
            sSQL = Replace(gs_sSQLTE, "*", "COUNT(TimeEntry.TEDate)")
            sSQL = Replace(sSQL, "ORDER BY TimeEntry.TEDate", " ")
            cmdPrime = New OleDbCommand(sSQL, cnGlobal)
            ' The count sets the header's record total and the progress bar maximum, so it must
            ' run before the header is built.
            iRecCount = CInt(cmdPrime.ExecuteScalar)
            cmdPrime = Nothing

            If iRecCount <= 0 Then
                MessageBox.Show("No records selected", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The navigator is hidden while the progress window runs, and Finally makes it visible
            ' again.
            frmNavigator.DefInstance.Visible = False
            frmProgress.PictureBox1.Visible = True
            frmProgress.PictureBox2.Visible = False
            frmProgress.UltraLabel2.Text = frmProgress.UltraLabel2.Text & gs_DBName
            frmProgress.Show()
            frmProgress.UltraProgressBar1.Maximum = iRecCount
            ''Writing Now the File Data()
            sFileData = "eTime"
            sFileData = sFileData & vbTab & CStr(iRecCount)

            sFileData = sFileData & vbTab & "File Sent Using eTools Version " & gs_Version

            sFileData = sFileData & vbTab & "Sent on: " & FormatDateTime(Now(), vbLongDate) & "  " & FormatDateTime(Now(), vbLongTime)
            sFileData = sFileData & vbTab & "Using data from: " & gs_DBName

            ' With a from-date filter, the header records both bounds as dates with the time part
            ' dropped; otherwise it notes that all dates were taken.
            If frmMaintime.DefInstance.optFromDate.Checked = True Then
                sDateRange = "Date range from " & frmMaintime.DefInstance.cmbDate1.Value.Date & " to " & frmMaintime.DefInstance.cmbDate2.Value.Date
            Else
                sDateRange = "Date range = All "
            End If
            sFileData = sFileData & vbTab & sDateRange

            sFileData = sFileData & vbTab & "END OF HEADER DATA"

            ' A second command runs the unmodified query, and iCount is module-level state used as
            ' the 1-based record number for progress.
            cmdPrimeNavg = New OleDbCommand(gs_sSQLTE, cnGlobal)
            rdrPrime = cmdPrimeNavg.ExecuteReader()
            iCount = 1
            ' Records sit between the <TE> and <TE/> markers, and the whole file, header included,
            ' is built in memory and written as a single line.
            sFileData = sFileData & vbTab & "<TE>"

            ' Each record adds 38 fields, each preceded by a tab, so a reader must find fields by
            ' position; each branch below appends one tab for its field to keep that count.
            Do While rdrPrime.Read
                sFileData = sFileData & vbTab & rdrPrime.Item("TEID").ToString
                sFileData += vbTab & rdrPrime.Item("EmployeeID") & ""
                sFileData += vbTab & rdrPrime.Item("ProjectID") & ""
                sFileData += vbTab & rdrPrime.Item("ActivityID") & ""
                sFileData += vbTab & rdrPrime.Item("TEHours")
                sFileData += vbTab & rdrPrime.Item("TEDescription") & ""
                sFileData += vbTab & rdrPrime.Item("TEDate")
                sFileData += vbTab & rdrPrime.Item("TEBill")
                ' An empty multiplier box copies the stored rate unchanged; otherwise the rate is
                ' scaled, so a TEBillRate of 100 with multiplier 1.5 writes 150. The text is
                ' converted at run time because Option Strict is Off, so non-numeric text throws
                ' and ends the export through the outer handler.
                If frmMaintime.DefInstance.txtCurMul.Text = "" Then
                    sFileData += vbTab & rdrPrime.Item("TEBillRate")


                Else
                    If Not IsDBNull(rdrPrime.Item("TEBillRate")) Then
                        sFileData += vbTab & rdrPrime.Item("TEBillRate") * frmMaintime.DefInstance.txtCurMul.Text.Trim()
                    Else
                        ' A null rate writes an empty field instead of being multiplied.
                        sFileData = sFileData & vbTab
                    End If

                End If
                sFileData += vbTab & rdrPrime.Item("TEBillStatus") & ""
                ' With chkMemo checked, memos are left out: the memo field is empty and
                ' TEMemoExists is written as 0, so the receiver sees no memo.
                If frmMaintime.DefInstance.chkMemo.Checked = False Then
                    sFileData += vbTab & rdrPrime.Item("TEMemo") & "".Replace("'", "''")
                Else
                    sFileData += vbTab
                End If
                sFileData += vbTab & rdrPrime.Item("TransactionID")
                If frmMaintime.DefInstance.txtCurMul.Text = "" Then
                    sFileData += vbTab & rdrPrime.Item("TECostRate")

                Else
                    ' The cost rate follows the same multiplier rule as the bill rate.
                    If Not IsDBNull(rdrPrime.Item("TECostRate")) Then
                        sFileData += vbTab & rdrPrime.Item("TECostRate") * frmMaintime.DefInstance.txtCurMul.Text.Trim()
                    Else
                        sFileData = sFileData & vbTab
                    End If

                End If
                sFileData += vbTab & rdrPrime.Item("TEXtraWork")
                sFileData += vbTab & rdrPrime.Item("TransNumOld")
                sFileData += vbTab & rdrPrime.Item("ProjectName") & ""
                sFileData += vbTab & rdrPrime.Item("TEOT")
                If frmMaintime.DefInstance.chkMemo.Checked = False Then
                    sFileData += vbTab & rdrPrime.Item("TEMemoExists")
                Else
                    sFileData += vbTab & 0
                End If

                sFileData += vbTab & rdrPrime.Item("TEFlag1")
                sFileData += vbTab & rdrPrime.Item("TEFlag2")
                sFileData += vbTab & rdrPrime.Item("TEFlag3")
                sFileData += vbTab & rdrPrime.Item("TEPosted")
                sFileData += vbTab & rdrPrime.Item("TETax1")
                sFileData += vbTab & rdrPrime.Item("TETax2")
                sFileData += vbTab & rdrPrime.Item("TETax3")
                sFileData += vbTab & rdrPrime.Item("TETaxFlag")
                sFileData += vbTab & rdrPrime.Item("aHours")
                sFileData += vbTab & rdrPrime.Item("isSub")
                sFileData += vbTab & rdrPrime.Item("StartTime")
                sFileData += vbTab & rdrPrime.Item("StopTime")
                sFileData += vbTab & rdrPrime.Item("TECompTime")
                sFileData += vbTab & rdrPrime.Item("QBLinkID")
                sFileData += vbTab & rdrPrime.Item("ApprovedBy")
                sFileData += vbTab & rdrPrime.Item("ApprovalStatus")
                sFileData += vbTab & rdrPrime.Item("WUD")
                sFileData += vbTab & rdrPrime.Item("ShowMemoOnInvoice")
                sFileData += vbTab & rdrPrime.Item("ShowMemoOnJournal")

                Try


                    ' ClientID is looked up for each record from the Project table with a
                    ' positional parameter, on the same connection the reader is using. When no
                    ' project matches, ExecuteScalar yields Nothing, which concatenates as an
                    ' empty field.
                    cmdClientName = New OleDbCommand("Select ClientID From Project Where ProjectID=?", cnGlobal)
                    cmdClientName.Parameters.AddWithValue("?", rdrPrime.Item("ProjectID"))
                    sFileData += vbTab & cmdClientName.ExecuteScalar
                    cmdClientName.Dispose()

                Catch ex As Exception
                    ' A failed lookup leaves the same empty field, so the record keeps its length.
                    sFileData += vbTab
                End Try

                ' Progress updates and DoEvents keep the window repainting during long exports and
                ' let other UI events run between records.
                frmProgress.UltraProgressBar1.Value = iCount
                frmProgress.UltraLabel1.Text = "Writing Record " & CStr(iCount) & " of " & CStr(iRecCount)
                frmProgress.Refresh()
                iCount = iCount + 1
                Call System.Windows.Forms.Application.DoEvents()
            Loop
            ' After the closing marker, the single line is written and the writer closed, so the
            ' file is complete before it is measured or attached.
            sFileData += vbTab & "<TE/>"
            objWrite.WriteLine(sFileData)
            objWrite.Close()
            ' iCount is shared module state and is returned to 0 once the loop is done.
            iCount = 0
            rdrPrime.Close()
            rdrPrime = Nothing
            cmdPrimeNavg.Dispose()

            ' In Email Later mode the file is kept and the method ends here; Finally still closes
            ' the progress window.
            If frmMaintime.DefInstance.chkSkipEmail.CheckState = System.Windows.Forms.CheckState.Checked Then
                sMsg = "The selected data was saved to this file " & vbLf & vbLf
                sMsg = sMsg & sFileName & vbLf & vbLf
                sMsg += "You can send this file via email using your email" & vbLf
                sMsg += "program. If you prefer to email directly from this" & vbLf
                sMsg += "program, you must uncheck the 'Email Later' option." & vbLf

                MessageBox.Show(sMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If

            Dim f As System.IO.FileStream
            ' The size is read from the finished file. 1024 KB is 1,048,576 bytes, so a
            ' 1,500,000-byte file (about 1465 KB) triggers the warning, and sending still goes
            ' ahead.
            f = System.IO.File.OpenRead(sSQLCheck)
            FsizeL = f.Length()
            f.Close()

            If (FsizeL / 1024) > 1024 Then
                MessageBox.Show("Attachment size is more than 2 MB and will take a while to send it out.", "Message", MessageBoxButtons.OK,
                                     MessageBoxIcon.Warning)
            End If
            '*******************************************
            ' Add in SMTP
            '*******************************************
            Dim oMsg As New System.Net.Mail.MailMessage
            Dim atch As System.Net.Mail.Attachment = _
                New System.Net.Mail.Attachment(sSQLCheck)
            Dim eSmtpClient As New System.Net.Mail.SmtpClient
            Dim EmailCred As New NetworkCredential
            sFrom = frmMaintime.DefInstance.Txt_From.Text.Trim()
            sTo = frmMaintime.DefInstance.txt_To.Text.Trim()
            ' Recipients are comma-separated and each piece becomes an address, so a malformed one
            ' throws inside the Try below.
            sMailAddress = VB.Split(sTo, ",")
            Try
                With oMsg
                    .From = New System.Net.Mail.MailAddress(sFrom)

                    For iMail = 0 To sMailAddress.Length - 1
                        .To.Add(New System.Net.Mail.MailAddress(sMailAddress(iMail)))
                    Next
                    .Subject = frmMaintime.DefInstance.Txt_Subj.Text.Trim()
                    .Body = sTEdesc
                    .Attachments.Add(atch)
                End With
            Catch
                ' If the message cannot be built, the attachment is released and the file deleted
                ' before the error goes on to the outer handler.
                atch.Dispose()
                Kill(sSQLCheck)
                Throw
            End Try
            ' Host, port, delivery method and authentication are applied only when the
            ' Authenticate registry value is present and converts to True; CBool throws on text it
            ' cannot convert.
            strSendFile = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", "")
            If strSendFile <> "" Then
                If CBool(strSendFile) Then
                    strSendFile = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")

                    If strSendFile <> "" Then
                        eSmtpClient.Host = strSendFile.Trim
                    End If
                    strSendFile = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPPort", "")
                    If strSendFile <> "" Then
                        ' The stored port text must be numeric, or CInt throws and the outer
                        ' handler reports it.
                        eSmtpClient.Port = CInt(strSendFile.Trim)
                    End If
                    strSendFile = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "DeliveryMethod", "")
                    If strSendFile <> "" Then
                        Select Case VB.UCase(strSendFile)
                            Case "NETWORK"
                                eSmtpClient.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
                            Case "SPECIFIED PICKUP DIRECTORY"
                                eSmtpClient.PickupDirectoryLocation = gf_GetRegSetting("ET90", "frmEmailSettings", "PickupDirectory", "")
                                eSmtpClient.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.SpecifiedPickupDirectory
                            Case "PICKUP FROM IIS"
                                eSmtpClient.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.PickupDirectoryFromIis
                            Case Else
                                eSmtpClient.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
                        End Select
                    End If
                    strSendFile = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authentication", "")
                    If strSendFile <> "" Then

                        Select Case VB.UCase(strSendFile)
                            Case "ANONYMOUS"
                                eSmtpClient.UseDefaultCredentials = True
                            Case "BASIC"
                                ' Basic authentication uses the stored user name and a password
                                ' passed through DoDecrypt; a blank stored value leaves that part
                                ' of the credential unset.
                                eSmtpClient.UseDefaultCredentials = False
                                strSendFile = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
                                If strSendFile <> "" Then
                                    EmailCred.UserName = strSendFile
                                End If
                                strSendFile = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", "")
                                If strSendFile <> "" Then
                                    EmailCred.Password = DoDecrypt(strSendFile)
                                End If
                                eSmtpClient.Credentials = EmailCred

                            Case "NTLM"
                                eSmtpClient.UseDefaultCredentials = True
                            Case Else
                                eSmtpClient.UseDefaultCredentials = True
                        End Select


                    End If


                End If

            End If
            ' SSL and the server host are read outside the Authenticate block, so they apply even
            ' when the authentication settings are skipped.
            strSendFile = gf_GetRegSetting("ET90", "frmEmailSettings", "UseSSL", "")
            If strSendFile <> "" Then
                eSmtpClient.EnableSsl = CBool(strSendFile)
            End If
            strSendFile = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")

            If strSendFile <> "" Then
                eSmtpClient.Host = strSendFile.Trim
            End If
            Try
                frmProgress.UltraLabel1.Text = "Sending user information..."

                ' Send errors are caught here and reported, so the code below still runs and the
                ' file is deleted whether or not the mail went out.
                eSmtpClient.Send(oMsg)
                Call System.Windows.Forms.Application.DoEvents()
                frmProgress.UltraLabel1.Text = " !"

                MessageBox.Show("Your email has been successfully sent!", "Email Send Status",
                             MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception

                ' One specific server reply is mapped to a hint to check the credentials; other
                ' errors show their own message.
                If ex.Message = "Syntax error, command unrecognized. The server response was: Syntax error, command unrecognised." Then

                    MessageBox.Show("Check the Credentials  in Email Settings.", "Email Not Sent!",
                               MessageBoxButtons.OK)
                Else
                    MessageBox.Show(ex.Message, "Email Not Sent!", MessageBoxButtons.OK)
                End If
            End Try
            Try
                ' Disposing the attachment releases its handle on the file so Kill can delete it.
                atch.Dispose()
            Catch ex As Exception

            End Try

            Kill(sSQLCheck)


        Catch ex As Exception
            ' Other failures go to gp_ExceptionHandler. Finally closes the progress window and
            ' shows the navigator on every exit, including the early Exit Sub returns.
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        Finally
            frmProgress.Close()
            frmNavigator.DefInstance.Visible = True
        End Try

    End Sub

End Module
