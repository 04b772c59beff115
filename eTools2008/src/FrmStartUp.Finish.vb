' Completes the start-up wizard. The Finish handler copies the chosen database settings into the
' gs_ globals, closes the global connection and calls gp_cnGlobal. It then stores the database,
' e-mail, port, update and download choices through gp_WritetoReg and gf_SaveRegSetting, and
' closes the form in its Finally on every path. When mailing an Access data file is chosen, it
' hands the file path and addresses to SendDataFile on a background thread through strBQFile,
' strMailTo and strMailFrom, which are set before the thread starts. SendDataFile reads most of
' its SMTP settings back with gf_GetRegSetting from the keys Finish has just written, and it
' returns to the UI thread only to hide the sending label.
#Region "Imports"

Imports System.IO
Imports System.Net.Mail
Imports System.Threading

#End Region
Partial Public Class FrmStartUp
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Read by SendDataFile on the worker thread; Finish assigns them, together with strBQFile,
	''' before Thread.Start, and each Finish run overwrites them.
	''' </summary>
	Private strMailTo As String
	Private strMailFrom As String
	
	
	''' <summary>
	''' Every way out of this handler, including the early Exit Sub and any exception, passes
	''' through the Finally that closes the form, while a worker thread started here may still be
	''' sending mail afterwards.
	''' </summary>
	Private Sub btnFinish_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnFinish.Click
		
		btnPrevious.Enabled = False
		btnCancel.Enabled = False
		btnFinish.Enabled = False

        Try

            ' The wizard's ls_, li_ and lb_ values are copied into the globals first, ahead of the
            ' gp_cnGlobal and gp_GetCompanyInfo calls below.
            gs_ConnectString = ls_ConnectString
            gs_Provider = ls_Provider
            gs_DataProvider = ls_DataProvider
            gi_askforDatafile = li_askforDatafile
            gb_fileOK = lb_fileOK
            gs_DBDir = ls_DBDir
            gs_DBName = ls_DBName

            If cnGlobal.State = ConnectionState.Open Then cnGlobal.Close()
            gp_cnGlobal(True, "")
            gp_GetCompanyInfo()

            ' Access and SQL write different value sets under the same Software\BRINOMEX\ key;
            ' only the SQL branch stores server, catalog, login and password.
            If optOpenAccess.Checked = True Then

                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "Database", txtBQFile.Text.Trim)
                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", "JET")

            End If

            If optOpenSQL.Checked = True Then

                Call gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "OpenSQLFirstTime", "0")
                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "UseWinAuth", chkUseWinAuth.CheckState)
                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataSource", cmbServerName.Text.Trim)
                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", "SQL")
                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "InitialCatalog", cmbDatabaseName.Text.Trim)
                Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "SQLsaID", txtUserID.Text.Trim)

                ' A blank SQL password is stored as an empty string without passing through
                ' DoEncrypt, while a filled one is stored encrypted.
                If txtpassword.Text <> "" Then
                    Call gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", DoEncrypt(txtpassword.Text))
                Else
                    Call gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", "")
                End If

            End If

            ' The two address boxes are saved only when non-empty, so a blank box leaves the
            ' earlier stored value untouched.
            If txtDBEmailTo.Text <> "" Then
                Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "txtDBEmailTo", txtDBEmailTo.Text)
            End If

            If txtSSendFrom.Text <> "" Then
                Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "txtSSendFrom", txtSSendFrom.Text)
            End If


            ' Unlike the address boxes, these settings are written on every Finish, blank or not;
            ' both passwords always go through DoEncrypt, and SendDataFile reverses the SMTP one
            ' with DoDecrypt only when the stored text is non-empty.
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "POPServer", txtPOPServer.Text)
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", txtSMTPServer.Text)
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "UserName", txtSMTPUserName.Text)
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", DoEncrypt(txtSMTPPassword.Text))
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "POPUserName", txtUserName.Text)
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "POPUserPassword", DoEncrypt(txtUserPassword.Text))
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "EmailFrom", TxtEmailFrom.Text)

            ' SendDataFile reads Authenticate back and applies CBool to it, so the stored text
            ' must convert to a Boolean.
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", chkUseSMTPAuth.Checked)
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "Authentication", cmbAuthenticate.Text)
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "DeliveryMethod", cmbDelivery.Text)
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "PickupDirectory", txtDirName.Text)

            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "UseSSL", chkUseSSL.Checked.ToString())
            Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "UsePOPSSL", chkUseSSLPOP.Checked.ToString())

            'POP Port
            If txtPopPort.Text = "" Or txtPort.Text <> "" Then
                ' Each port is taken from the box on the last page shown, and from the other box
                ' when that one is blank: txtPort on the receive page comes after txtPopPort on the
                ' advanced page, and txtSMTPPort on the advanced page, when it is shown, after
                ' txtSPort on the send page.
                Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "POPPort", txtPort.Text)
            Else
                ' With txtPort blank and txtPopPort "995", this branch stores "995"; with txtPort
                ' "110" the first branch stores "110" whatever txtPopPort holds.
                Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "POPPort", txtPopPort.Text)
            End If

            'SMTP Port
            If txtSMTPPort.Text = "" Or Not GotoAdvSettings.Checked Then
                ' With GotoAdvSettings unchecked, txtSPort is saved even if txtSMTPPort has text;
                ' for txtSPort "25", txtSMTPPort "587" and GotoAdvSettings checked, "587" is
                ' saved.
                Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "SMTPPort", txtSPort.Text)
            Else
                Call gf_SaveRegSetting(gs_BQKey, "frmEmailSettings", "SMTPPort", txtSMTPPort.Text)
            End If


            ' The data file is mailed only for an Access database with the mail option on and a
            ' non-blank recipient.
            If (optmailyes.Checked = True And optOpenAccess.Checked = True And (Not txtDBEmailTo.Text.Trim = "")) Then

                ' A blank file path leaves through Exit Sub, so the update, AskMe and download
                ' settings below are not written on that path; the Finally still closes the form.
                If txtBQFile.Text.Trim = "" Then Exit Sub

                Dim Thr As Thread
                Try

                    ' The three fields are assigned before Start, so SendDataFile sees them; as a
                    ' background thread it does not keep the process alive, and any failure
                    ' creating or starting it is swallowed by the empty Catch while the remaining
                    ' settings are still saved.
                    Thr = New Thread(AddressOf SendDataFile)
                    Thr.IsBackground = True
                    Thr.Priority = ThreadPriority.Normal
                    strBQFile = txtBQFile.Text.Trim
                    strMailTo = txtDBEmailTo.Text.Trim
                    strMailFrom = txtSSendFrom.Text.Trim
                    Thr.Start()

                Catch ex As Exception


                End Try

            End If

            ' Auto_Update, chkAutoUpdateLoc and AskMe are stored as "1" or "0", unlike the
            ' "True"/"False" text that fp_Emaildownload writes.
            If OptupdateYes.Checked = True Then
                Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "Auto_Update", "1")

            Else
                Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "Auto_Update", "0")

            End If

            If chkAutoUpdateLoc.Checked = True Then
                Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", "1")

            Else
                Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", "0")

            End If

            Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", txtAutoUpdatefolder.Text.Trim)
            Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "Load_Wizard", "1")

            If ChkAskMe.CheckState = CheckState.Checked Then
                Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "AskMe", "1")
            Else
                Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "AskMe", "0")
            End If

            ' NotifyMinutes is saved after this under its own name from the same txtNotifyMinutes
            ' text that fp_Emaildownload stores as DOWNLOAD_DAILY_MIN.
            fp_Emaildownload()

            Call gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "NotifyMinutes", txtNotifyMinutes.Text)

            ' The buttons are re-enabled here, though the Finally closes the form right after the
            ' user check below.
            btnNext.Enabled = True
            btnCancel.Enabled = True
            btnPrevious.Enabled = True
            btnFinish.Enabled = True

            Dim rs As System.Data.OleDb.OleDbDataReader
            Dim ls_sql As String

            ' OleDb binds ? placeholders by position, so "@ProdCode" is only a label; the first
            ' four characters of gs_ProdCode, e.g. "ABCD" from "ABCD1234", are matched against the
            ' first four of Misc1.
            ls_sql = "SELECT * FROM WebUsers WHERE Left(Misc1,4) = ?"
            ' Any failure in this lookup, including Substring throwing for a gs_ProdCode shorter
            ' than four characters, is swallowed by the empty Catch, so no prompt appears and the
            ' form still closes.
            Try

                Dim cmd As New OleDb.OleDbCommand(ls_sql, cnGlobal)
                cmd.Parameters.AddWithValue("@ProdCode", TimeLockRegLicProc.gs_ProdCode.Substring(0, 4))
                rs = cmd.ExecuteReader(CommandBehavior.Default)

                ' HasRows is False when no WebUsers row carries the product prefix; the user may
                ' then open the user-management dialog modally, and it is disposed once it
                ' returns.
                If rs.HasRows = False Then
                    If MessageBox.Show("None of the Employees are assigned as BillQuick eTools users. " & Chr(13) & Chr(10) & _
                      "Would you like to assign users now?", "eTools 2008", _
                      MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then

                        Dim uUsers As BQUserManagment90.frmUserManagment
                        uUsers = New BQUserManagment90.frmUserManagment


                        uUsers.connectionString = gs_ConnectString
                        uUsers.gs_prodVersion = "08"
                        uUsers.gs_ProdCode = "ET"
                        uUsers.gs_GroupHelpMapID = 64
                        uUsers.gsHelpFilePath = "\eTools9.chm"
                        uUsers.gsDwData = 63

                        uUsers.ShowDialog()

                        uUsers.Dispose()

                    End If
                End If

                cmd = Nothing
                rs.Close()

            Catch ex As Exception

            Finally

                rs = Nothing

            End Try

        Catch ex As Exception

            ' A step that failed after the connection was closed earlier can leave cnGlobal
            ' closed, so it is reopened before the label is hidden and the error is reported.
            If cnGlobal.State = ConnectionState.Closed Then
                cnGlobal.Open()
            End If

            lblsenddatabse.Visible = False

            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")

        Finally


            Close()

        End Try

	End Sub

    ''' <summary>
    ''' Runs on the worker thread: copies strBQFile into AppPath, mails the copy to each
    ''' comma-separated address in strMailTo from strMailFrom, deletes the copy and reports the
    ''' outcome in a message box, taking SMTP settings from gf_GetRegSetting rather than the form's
    ''' controls.
    ''' </summary>
    Private Sub SendDataFile()


        Try
            Dim TempString As String
            Dim subject As String
            Dim tempArray() As String
            Dim Body, From As String
            Dim i As Integer
            Dim cleanFile As String
            Dim SMTPusr As System.Net.NetworkCredential
            Dim attachment As System.Net.Mail.Attachment
            Dim MyMail As MailMessage
            Dim SMTPClient As SmtpClient

            subject = "BillQuick Data File Sent By eTools"       'Subject Text
            TempString = strMailTo
            ' Each comma-separated part becomes a recipient; a blank part, such as one left by a
            ' trailing comma, makes MailAddress throw and the error goes to the outer Catch.
            tempArray = Split(TempString, ",")

            Body = "The following file was sent by BillQuick eTools" & Chr(13) & Chr(10) & _
                   "Data file of BillQuick." & Chr(13) & Chr(10)
            cleanFile = strBQFile
            tempFile = cleanFile.Substring(cleanFile.LastIndexOfAny("\/".ToCharArray) + 1)


            tempFile = AppPath & "\" & tempFile
            ' The mail attaches a copy in AppPath, overwriting any earlier copy. For
            ' "C:\Data\bq.mdb" the copy is AppPath & "\bq.mdb"; a path with no "\" or "/" is used
            ' whole, since LastIndexOfAny gives -1.
            File.Copy(cleanFile, tempFile, True)


            MyMail = New MailMessage
            attachment = New System.Net.Mail.Attachment(tempFile)
            SMTPClient = New SmtpClient
            SMTPusr = New System.Net.NetworkCredential

            With MyMail
                From = strMailFrom
                ' An empty sender makes MailAddress throw, ending in the outer Catch before
                ' anything is sent.
                .From = New MailAddress(From)

                For i = 0 To tempArray.Length - 1
                    .To.Add(New MailAddress(tempArray(i)))
                Next i

                .Subject = subject
                .Body = "The following file was sent by BillQuick eTools" & Chr(13) & Chr(10) & _
                   "Time Entries for BillQuick eTools" & Chr(13) & Chr(10)
                .Attachments.Add(attachment)
            End With

            ' Port, delivery method and credentials are applied only when Authenticate reads as
            ' True; otherwise the client keeps SmtpClient's defaults for them, and only the host
            ' is set after this block.
            TempString = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", "")
            If TempString <> "" Then
                If CBool(TempString) Then

                    TempString = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
                    If TempString <> "" Then
                        SMTPClient.Host = TempString.Trim
                    End If

                    TempString = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPPort", "")
                    If TempString <> "" Then
                        ' CInt throws on a non-numeric port, and the send then fails into the
                        ' outer Catch.
                        SMTPClient.Port = CInt(TempString.Trim)
                    End If

                    TempString = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "DeliveryMethod", "")
                    If TempString <> "" Then

                        ' UCase makes the match case-insensitive; an unrecognised name falls back
                        ' to Network delivery.
                        Select Case UCase(TempString)
                            Case "NETWORK"
                                SMTPClient.DeliveryMethod = SmtpDeliveryMethod.Network
                            Case "SPECIFIED PICKUP DIRECTORY"
                                ' This read and the UseSSL read use the fixed key "ET90" instead
                                ' of gs_BQKey.
                                SMTPClient.PickupDirectoryLocation = gf_GetRegSetting("ET90", "frmEmailSettings", "PickupDirectory", "")
                                SMTPClient.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                            Case "PICKUP FROM IIS"
                                SMTPClient.DeliveryMethod = SmtpDeliveryMethod.PickupDirectoryFromIis
                            Case Else
                                SMTPClient.DeliveryMethod = SmtpDeliveryMethod.Network
                        End Select

                    End If

                    TempString = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authentication", "")
                    If TempString <> "" Then

                        ' Only "BASIC" sets an explicit NetworkCredential; "ANONYMOUS", "NTLM" and
                        ' any other value set UseDefaultCredentials, which makes the client send
                        ' the current Windows user's credentials.
                        Select Case UCase(TempString)
                            Case "ANONYMOUS"
                                SMTPClient.UseDefaultCredentials = True
                            Case "BASIC"
                                SMTPClient.UseDefaultCredentials = False

                                TempString = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
                                If TempString <> "" Then
                                    SMTPusr.UserName = TempString
                                End If

                                TempString = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", "")
                                If TempString <> "" Then
                                    ' Finish stored this password through DoEncrypt, so it is
                                    ' decrypted before being handed to the credential.
                                    SMTPusr.Password = DoDecrypt(TempString)
                                End If

                                SMTPClient.Credentials = CType(SMTPusr, System.Net.ICredentialsByHost)
                            Case "NTLM"
                                SMTPClient.UseDefaultCredentials = True
                            Case Else
                                SMTPClient.UseDefaultCredentials = True
                        End Select
                    End If
                End If

            End If

            TempString = gf_GetRegSetting("ET90", "frmEmailSettings", "UseSSL", "")
            ' CBool accepts text such as "True" or "False" here; an empty or other value throws
            ' and the mail is not sent.
            SMTPClient.EnableSsl = CBool(TempString)


            TempString = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
            ' The host is set again outside the Authenticate block, so a saved SMTP server is used
            ' even when authentication is off.
            If TempString <> "" Then SMTPClient.Host = TempString.Trim

            ' The attachment holds the copied file open, so it and the message are disposed before
            ' Kill deletes the copy; a Send failure still runs this cleanup and then reaches the
            ' outer Catch, skipping the success message.
            Try
                SMTPClient.Send(MyMail)
            Finally
                Try
                    attachment.Dispose()
                    MyMail.Dispose()
                Catch ex As Exception

                End Try

                Try
                    Kill(tempFile)
                Catch ex As Exception

                End Try
            End Try

            MessageBox.Show("Your data file has been successfully sent!", "Email Send Status", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            
            ' Known failures are picked out by exact message text; anything else goes to
            ' gp_ExceptionHandler.
            If ex.Message = "Could not access 'CDO.Message' object." Then
                MessageBox.Show("Unable to send your data file! One or more required parameters missing.", "Message", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf ex.Message = "Invalid mail attachment '" & gs_DBDir & "'." Then
                MessageBox.Show("It seems that the data file " & gs_DBDir & Chr(13) & Chr(10) & "is in use and could not be send!" & Chr(13) & Chr(10), "Message", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                gp_ExceptionHandler(ex, False, "DataFile Not Sent!")
            End If

        Finally

            Try
                ' The label belongs to the UI thread, so hiding it is posted with BeginInvoke;
                ' Finish may already have closed the form, hence the IsDisposed and
                ' IsHandleCreated checks, and the InvalidOperationException catch covers the
                ' handle being destroyed between the check and the call.
                If Not Me.IsDisposed AndAlso Me.IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(AddressOf HideSendLabel))
            Catch ex As InvalidOperationException

            End Try

        End Try

    End Sub

    Private Sub HideSendLabel()
        lblsenddatabse.Visible = False
    End Sub

	''' <summary>
	''' A new server name invalidates the database list, so the next drop-down of cmbDatabaseName
	''' calls fp_populateDBNames.
	''' </summary>
	Private Sub cmbServerName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbServerName.TextChanged
		populate = False
	End Sub
	
	Private Sub cmbDatabaseName_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDatabaseName.DropDown
		If Not populate Then fp_populateDBNames()
	End Sub
	
	
	''' <summary>
	''' Validation runs only for a non-empty key; unlike the registration key below, the licence
	''' text is passed untrimmed.
	''' </summary>
	Private Sub TxtLicenceKey_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtLicenceKey.Leave
		If Not TxtLicenceKey.Text = "" Then
			gf_ValidateLicKey(TxtLicenceKey.Text)
		End If
	End Sub
	
	Private Sub TxtRegistKey_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtRegistKey.Leave
		If Not TxtRegistKey.Text.Trim = "" Then
			gp_ValidateRegistration(TxtRegistKey.Text.Trim)
		End If
	End Sub
	
	''' <summary>
	''' Shared by three address boxes: each comma-separated entry is checked, and the first invalid
	''' one selects the whole text and refocuses the box; Cancel is never set, and an empty box is
	''' accepted.
	''' </summary>
	Private Sub TxtEmailFrom_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles TxtEmailFrom.Validating, txtSSendFrom.Validating, txtDBEmailTo.Validating
		Dim tb As System.Windows.Forms.TextBox
		tb = CType(eventSender, System.Windows.Forms.TextBox)
		If tb.TextLength > 0 Then


			Dim tempArray() As String
			tempArray = Split(tb.Text, ",")

			Dim i As Short
            For i = 0 To UBound(tempArray)
				If Not gf_ValidateEmailAddress(tempArray(i)) Then
					MessageBox.Show("E-mail address must be in valid e-mail address format." & vbCrLf & "For example 'someone@example.com'", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
					tb.Select(0, tb.Text.Length)
					tb.Focus()
					Exit Sub
				End If
			Next 
		End If
	End Sub
	
	''' <summary>
	''' Only backspace (code 8) and characters IsNumeric accepts on their own, such as digits, get
	''' through; anything else beeps and is marked Handled so it is not inserted, though pasted text
	''' does not pass through here.
	''' </summary>
	Private Sub txtNotifyMinutes_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNotifyMinutes.KeyPress
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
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
	
	''' <summary>
	''' Blank or "0" becomes "60"; other values such as "00" or "5" are kept.
	''' </summary>
	Private Sub txtNotifyMinutes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNotifyMinutes.Leave
		
		If txtNotifyMinutes.Text = "" Or txtNotifyMinutes.Text = "0" Then
			txtNotifyMinutes.Text = "60"
		End If
	End Sub
	
	
	''' <summary>
	''' Each of these two handlers acts only when its own option becomes checked, so Frame5 follows
	''' whichever of the two was selected last.
	''' </summary>
	Private Sub optNever_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNever.CheckedChanged
		
		If optNever.Checked = True Then
			Frame5.Enabled = False
		End If
		
	End Sub
	
	Private Sub optCheckemail_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCheckemail.CheckedChanged
		
		If optCheckemail.Checked = True Then
			Frame5.Enabled = True
		End If
		
	End Sub
	

	
	''' <summary>
	''' Stores the download schedule under FrmStartUp: option states as CStr of a Boolean ("True" or
	''' "False"), the minutes text as typed, and the two combo texts, where &amp; "" turns a Nothing
	''' into an empty string.
	''' </summary>
	Private Sub fp_Emaildownload()
		
			
		Dim strTemp As String
		' keep download options checked by user later
		strTemp = CStr(optExit.Checked)
		Call gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_EXIT", strTemp)
		strTemp = CStr(optDaily.Checked)
		Call gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", strTemp)
		strTemp = txtNotifyMinutes.Text
		Call gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", strTemp)
		strTemp = CStr(optQBStartup.Checked)
		Call gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_STARTUP", strTemp)
		strTemp = CStr(optWeekly.Checked)
		Call gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_WEEKLY", strTemp)
		strTemp = CStr(optMonthly.Checked)
		Call gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_MONTHLY", strTemp)
		strTemp = CStr(optNever.Checked)
		Call gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_NEVER", strTemp)
		strTemp = CStr(optCheckemail.Checked)
		Call gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "CHECK_EMAIL", strTemp)

		strTemp = cmbWeeklyOn.Text & ""
		Call gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_WEEKLYON", strTemp)

		strTemp = cmbDayOn.Text & ""
		Call gf_SaveRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAYON", strTemp)
			
	End Sub
End Class
