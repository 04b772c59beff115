' Downloads POP3 mail attachments into a local folder and then opens the receive form so the saved
' files can be imported. It also holds helpers that reformat a currency text box, write a settings
' row, and add or modify placeholder employee and client rows. ReceiveData with "Download" runs
' gp_DownLoadMail on a background thread. That thread reads its connection and delete options from
' the registry and sends status text to the navigator form through SetDownloadStatus. When the
' user agrees to import, the thread queues ShowReceiveTab on the navigator's UI thread, and
' ShowReceiveTab calls ReceiveData with "Receive".
#Region " Imports "
Imports System.Data.OleDb
Imports BQTimeLock90Net.BQTimeLock
Imports System
Imports System.Runtime.InteropServices
Imports eTools2008.mdlGMain
Imports eTools2008.frmeToolsReceive
Imports eTools2008.frmNavigator
Imports ObsaNia.POP3
Imports System.Threading

#End Region

Partial Module mdlGproc

#Region " Download Mails From eTools Mail Server "

    ''' <summary>
    ''' Runs on the thread that ReceiveData starts, so every form change goes through
    ''' SetDownloadStatus or BeginInvoke. The message boxes are shown directly from this thread.
    ''' </summary>
    Public Sub gp_DownLoadMail()

        Dim i, ccount As Integer
        Dim c As Integer
        Dim FolderDest As String
        Dim mail_connection As ObsaNia.POP3.POP3

        Dim UserID As String = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPUserName", "")
        Dim Port As String = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPPort", "")
        ' Keeps only the text before the first "@", so a full mail address entered as the user
        ' name is reduced to its local part.
        If UserID <> "" Then
            If UserID.IndexOf("@") <> -1 Then
                UserID = UserID.Substring(0, UserID.IndexOf("@"))
            End If
        End If
        Dim Host As String = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPServer", "")

        Dim Password As String = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPUserPassword", "")
        ' The password is kept encrypted in the registry; DoDecrypt returns the form used to log
        ' in.
        Password = DoDecrypt(Password)

        ccount = 0

        ' Returns before any connection is made when any of the three required settings is empty.
        If UserID = "" Or Password = "" Or Host = "" Then
            MessageBox.Show("Make sure you have specified the UserID, Password & Mailserver!" & vbCrLf & "Check Email Settings and Server Options.", _
                                    "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            ObsaNia.POP3.License.LicenseKey = "YOUR-OBSANIA-POP3-LICENSE-KEY"

            mail_connection = New ObsaNia.POP3.POP3(Host, Port, UserID, Password)

            ' The registry text is converted implicitly; text that can't be converted raises an
            ' exception, which the outer Catch handles.
            mail_connection.UseSSL = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UsePOPSSL", "")

            If mail_connection.Connect() Then
                SetDownloadStatus("Connected")
                ' Uses APOP login when the server advertises it, and plain login otherwise.
                If mail_connection.IsAPOPSupported Then
                    mail_connection.SecureLogin()
                Else
                    mail_connection.Login()
                End If
            Else
                SetDownloadStatus("Can't connect")
            End If

            SetDownloadStatus("eTools is searching for downloads...")
            Try
                ' If querying the server fails, the connection is closed and the method returns
                ' with only a status-bar message and no dialog.
                mail_connection.QueryServer()
            Catch ex As Exception
                SetDownloadStatus("Can't connect with the server...")
                Try
                    mail_connection.Close()
                Catch
                End Try
                Return
            End Try

            ' POP3 numbers messages from 1, so the loop runs from 1 to TotalMailCount inclusive.
            For i = 1 To mail_connection.TotalMailCount
                Dim msg As EmailMessage = mail_connection.GetMessage(i, False)
                If msg.IsAnyAttachments Then
                    For c = 0 To msg.Attachments.Count - 1
                        Dim att As Attachment = msg.Attachments(c)
                        If att.IsFileAttachment And att.FileName <> "" Then
                            ' The destination is read again for each attachment and falls back to
                            ' the application's startup folder when the setting is empty.
                            If gf_GetRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC", "") <> "" Then
                                FolderDest = gf_GetRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC", "")
                            Else
                                FolderDest = Application.StartupPath
                            End If
                            ' Adds the separator so the attachment name can be joined straight
                            ' onto the folder.
                            FolderDest = FolderDest & "\"
                            Try

                                ' Only names whose last two characters are TE, EL or OT (in any
                                ' case) are saved, so "data.MTE" is kept. With ChkDelete2 on, any
                                ' other attachment makes the whole message be deleted.
                                If UCase(Microsoft.VisualBasic.Right(att.FileName, 2)) <> "TE" And UCase(Microsoft.VisualBasic.Right(att.FileName, 2)) <> "EL" And UCase(Microsoft.VisualBasic.Right(att.FileName, 2)) <> "OT" Then
                                    ' DeleteMessage is called once for each non-matching
                                    ' attachment, so a message with several such attachments is
                                    ' marked more than once.
                                    If CBool(gf_GetRegSetting(gs_BQKey, "frmeToolsReceive", "ChkDelete2", "1")) Then mail_connection.DeleteMessage(i)
                                Else
                                    ' GetFileName drops any directory part of the attachment name,
                                    ' so the file lands directly in FolderDest.
                                    Dim attFileName As String = System.IO.Path.GetFileName(att.FileName)
                                    If attFileName <> "" Then
                                        att.Save(FolderDest + attFileName)
                                    End If
                                End If

                                ' With ChkDelete1 on (the default is "1"), the message is deleted
                                ' after each file attachment is handled, whether or not it was
                                ' saved.
                                If CBool(gf_GetRegSetting(gs_BQKey, "frmeToolsReceive", "ChkDelete1", "1")) Then mail_connection.DeleteMessage(i)
                            Catch exp As Exception

                            End Try
                        End If
                    Next
                End If
            Next
            ' c keeps the value left by the last attachment loop that ran, which is that message's
            ' attachment count. The notice therefore depends on the last message that had
            ' attachments.
            If CBool(gf_GetRegSetting(gs_BQKey, "frmeToolsReceive", "ChkDelete1", "1")) And c > 0 Then
                MessageBox.Show("Downloaded Attachment(s) Deleted successfully from server.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            mail_connection.Close()
            Try
                ' The prompt appears whenever the server reported any mail, even if no attachment
                ' was saved.
                If mail_connection.TotalMailCount > 0 Then
                    Dim strmessage As String = "eTools has downloaded new attachment(s)." & vbNewLine & "Would you like to transfer these data files into your database now?"
                    If CDbl(gf_GetRegSetting(gs_BQKey, "GENERAL", "Automatically_Download", "0")) = 1 Then
                        strmessage = "eTools has downloaded new attachment(s)." & vbNewLine & "Would you like to transfer these data files into your database now?"
                    End If
                    If MessageBox.Show(strmessage, "eTools 2008", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        ' BeginInvoke queues ShowReceiveTab on the navigator's UI thread, because
                        ' the receive form must not be created on this background thread. The
                        ' Finally block below still runs on Exit Sub.
                        frmNavigator.DefInstance.BeginInvoke(New MethodInvoker(AddressOf ShowReceiveTab))
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("You don't have any new mail for eTools.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch exp_1 As Exception
                gp_ExceptionHandler(exp_1, False, "Download Error...")
                Exit Sub
            Finally
                ' Runs on every path out of the inner Try, including both Exit Sub statements, so
                ' the cursor and status bar are always reset.
                Cursor.Current = Cursors.Default
                SetDownloadStatus("")
            End Try

        Catch excp As Exception
            Try
                ' mail_connection is still Nothing if the constructor threw; errors from Close are
                ' ignored so the message box below is still shown.
                If mail_connection IsNot Nothing Then mail_connection.Close()
            Catch
            End Try
            MessageBox.Show(excp.Message, "Download Error...")
        End Try

    End Sub

    ''' <summary>
    ''' When called off the UI thread, the method re-posts itself to the navigator with the same
    ''' text and returns at once. On the UI thread it sets the first status-strip item.
    ''' </summary>
    Private Sub SetDownloadStatus(ByVal text As String)
        If frmNavigator.DefInstance.InvokeRequired Then
            frmNavigator.DefInstance.BeginInvoke(New Action(Of String)(AddressOf SetDownloadStatus), text)
        Else
            frmNavigator.DefInstance.StatusStrip1.Items(0).Text = text
        End If
    End Sub

    ''' <summary>
    ''' Has the parameterless shape that MethodInvoker needs, so the download thread can queue it
    ''' with BeginInvoke.
    ''' </summary>
    Private Sub ShowReceiveTab()
        ReceiveData("Receive")
    End Sub
#End Region

#Region " Receive Data "

    ''' <summary>
    ''' "Download" starts the mail download; with blnJoinThread set, the caller blocks until the
    ''' download finishes. Any other value closes the time, expense and update forms and shows the
    ''' receive form. The value "Receive", "Settings" or "Rules" picks the tab; any other value
    ''' leaves the current tab selected.
    ''' </summary>
    Public Sub ReceiveData(ByVal data As String, Optional ByVal blnJoinThread As Boolean = False)
        Try
            If data = "Download" Then
                Try
                    Dim oDownloadThread As Thread = New Thread(AddressOf gp_DownLoadMail)
                    ' A background thread does not keep the process alive once the main forms have
                    ' closed.
                    oDownloadThread.IsBackground = True
                    oDownloadThread.Priority = ThreadPriority.Normal
                    oDownloadThread.Start()
                    If blnJoinThread = True Then
                        oDownloadThread.Join()
                    End If
                Catch exp As Exception

                End Try
            Else
                Cursor.Current = Cursors.WaitCursor
                ' Each open main form is closed and its DefInstance reference cleared before the
                ' receive form is shown as an MDI child.
                If IsLoaded_frmMainTime Then
                    frmMaintime.DefInstance.Close()
                    frmMaintime.DefInstance = Nothing
                End If
                If IsLoaded_frmMainExpense Then
                    frmMainExpense.DefInstance.Close()
                    frmMainExpense.DefInstance = Nothing
                End If
                If IsLoaded_frmMainUpdate Then
                    frmMainUpdate.DefInstance.Close()
                    frmMainUpdate.DefInstance = Nothing
                End If

                ' Lets pending window messages from the closed forms run before the receive form
                ' is attached and shown.
                Application.DoEvents()
                With frmeToolsReceive.DefInstance
                    .MdiParent = frmNavigator.DefInstance
                    .Show()
                    .Focus()
                End With
                If data = "Receive" Then
                    frmeToolsReceive.DefInstance.UltraTabControl1.Tabs("Receive Data").Selected = True
                ElseIf data = "Settings" Then
                    frmeToolsReceive.DefInstance.UltraTabControl1.Tabs("Download Settings and Options").Selected = True
                ElseIf data = "Rules" Then
                    frmeToolsReceive.DefInstance.UltraTabControl1.Tabs("Rules").Selected = True
                End If
            End If
        Catch exp As System.Exception
            gp_ExceptionHandler(exp, True, "VelroVio eTools 2008")
        Finally
            Application.DoEvents()
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

#Region " Data Security "

    ''' <summary>
    ''' Rewrites the text as a Decimal under the current culture, so "1,234.50" becomes "1234.50"
    ''' with an en-US culture. When CDec fails, the handler at 11 resumes at the statement after the
    ''' failed one. That statement is Exit Sub, so the text stays as typed.
    ''' </summary>
    Public Sub chk_currency_data(ByRef txtbox As Control)
        On Error GoTo 11
        txtbox.Text = CDec(txtbox.Text)
        Exit Sub
11:
        On Error GoTo 12
        Resume Next
12:
        txtbox.Text = ""
    End Sub
#End Region

#Region " Write Settings "

    ''' <summary>
    ''' Writes one parameter into BQSTable: a row with ParamName equal to item is updated if it
    ''' exists and inserted if not. An empty value is stored as NULL.
    ''' </summary>
    Function ff_WriteSettings(ByVal item As String, ByVal value As String)

        Dim sSQL As String
        Dim lTest As Long = 0
        Dim olecmdWriteSettings As OleDbCommand
        Dim lsItem As String
        Dim lsvalue As String
        Dim strError As String

        lsItem = item
        lsvalue = value
        sSQL = "SELECT Count(ParamName) FROM BQSTable WHERE ParamName = ?;"
        olecmdWriteSettings = New OleDbCommand(sSQL, cnGlobal)
        olecmdWriteSettings.Parameters.AddWithValue("@ParamName", lsItem)
        Try

            ' ExecuteScalar returns the count as an Object, which is converted to Long. If the
            ' query fails, the error is kept in strError and lTest stays 0, so the insert branch
            ' is taken.
            lTest = olecmdWriteSettings.ExecuteScalar()
        Catch astError As Exception
            strError = astError.Message()
        End Try
        olecmdWriteSettings.Cancel()
        Err.Clear()

        ' OleDb binds "?" placeholders by position, not by name, so the same command is reused
        ' with fresh parameters added in placeholder order.
        olecmdWriteSettings.Parameters.Clear()
        If lTest > 0 Then
            If lsvalue <> "" Then
                sSQL = "UPDATE BQSTable SET ParamValue = ? WHERE ParamName = ?"
                olecmdWriteSettings.Parameters.AddWithValue("@ParamValue", lsvalue)
                olecmdWriteSettings.Parameters.AddWithValue("@ParamName", lsItem)
            Else
                sSQL = "UPDATE BQSTable SET ParamValue = NULL WHERE ParamName = ?"
                olecmdWriteSettings.Parameters.AddWithValue("@ParamName", lsItem)
            End If
        Else
            If lsvalue <> "" Then
                ' ParamValue comes before ParamName both in the column list and in the parameter
                ' order below.
                sSQL = "INSERT INTO BQSTable (ParamValue ,ParamName) VALUES (?, ?)"
                olecmdWriteSettings.Parameters.AddWithValue("@ParamValue", lsvalue)
                olecmdWriteSettings.Parameters.AddWithValue("@ParamName", lsItem)
            Else
                sSQL = "INSERT INTO BQSTable (ParamValue ,ParamName) VALUES ( NULL , ?)"
                olecmdWriteSettings.Parameters.AddWithValue("@ParamName", lsItem)
            End If
        End If
        olecmdWriteSettings.CommandText = sSQL
        ' Errors from the update or insert are not caught and reach the caller.
        olecmdWriteSettings.ExecuteNonQuery()
        olecmdWriteSettings = Nothing

    End Function

#End Region


#Region " Get Values from Various tables "

    ''' <summary>
    ''' Adds an employee row with placeholder values for the given ID and saves it through the
    ''' adapter. A row is created only when pOperation is "ADD" in any letter case; any other
    ''' operation gives the placeholder values to the row of this ID that the table holds. Errors
    ''' reach the caller as exceptions; otherwise "SUCCESS" is always returned.
    ''' </summary>
    Function gf_AddOrModifyEmployee(ByVal pOperation As String, _
                                    ByVal pdsEmployee As DataSet, _
                                    ByVal pdaEmployee As OleDbDataAdapter, _
                                    ByVal plsEmployeeID As String) As String

        Dim drEmployee As DataRow
        Dim sEvent As String

        If pOperation.ToUpper = "ADD" Then
            drEmployee = pdsEmployee.Tables("Employee").NewRow
        Else
            ' Single quotes are doubled for the filter expression, so an ID such as O'Neil is
            ' matched as 'O''Neil'. The lookup uses the trimmed ID, but the untrimmed ID is what
            ' gets written. Taking (0) raises an exception when no row matches.
            drEmployee = pdsEmployee.Tables("Employee").Select("EmployeeID='" & plsEmployeeID.Trim.Replace("'", "''") & "'")(0)
        End If

        With drEmployee
            .BeginEdit()
            .Item("EmployeeID") = plsEmployeeID
            .Item("EmpFName") = "Please Complete"
            .Item("EmpLName") = "Please Complete"
            .Item("Status") = "Active"
            .Item("EmpCity") = "Please Complete"
            .Item("EmpCostRate") = 0
            .Item("EmpBillRate") = 0
            .Item("EPFedTax") = 0
            .Item("IsSub") = 0
            .Item("EmpReminderOnOff") = 0
            .Item("EPSSec") = 0
            .Item("EPMCare") = 0
            .Item("EPFuta") = 0
            .Item("EPPension") = 0
            .Item("EPDeferred") = 0
            .Item("EmpAutoDeposit") = 0
            .Item("BQUser") = 0
            .Item("EmpLoadReminder") = 0
            .Item("EmpJobStatus") = 0
            .Item("EmpCompTimeAvailable") = 0
            .Item("StandardHours") = 0
            .Item("SelectionFlag") = 0
            .Item("AutoOTCheck") = 0
            .Item("EmpMemo") = "Please Complete"
            .EndEdit()
        End With

        If pOperation.ToUpper = "ADD" Then
            ' A row from NewRow is detached until it is added here; on modify, the row already
            ' belongs to the table.
            pdsEmployee.Tables("Employee").Rows.Add(drEmployee)
        End If

        ' Checks the whole DataSet for changes, but only the Employee table is sent to the
        ' adapter.
        If pdsEmployee.HasChanges(DataRowState.Modified) Or pdsEmployee.HasChanges(DataRowState.Added) Then
            pdaEmployee.Update(pdsEmployee.Tables("Employee"))
        End If

        sEvent = "SUCCESS"
        Return sEvent

    End Function

    ''' <summary>
    ''' Works like gf_AddOrModifyEmployee, on the Client2 table keyed by ClientID. "ADD" in any
    ''' letter case creates the row; any other value overwrites the matching row with placeholder
    ''' values.
    ''' </summary>
    Function gf_AddOrModifyClient(ByVal pOperation As String, _
                                    ByVal pdsClient As DataSet, _
                                    ByVal pdaClient As OleDbDataAdapter, _
                                    ByVal plsClientID As String) As String

        Dim drClient As DataRow
        Dim sEvent As String

        If pOperation.ToUpper = "ADD" Then
            drClient = pdsClient.Tables("Client2").NewRow
        Else
            ' The same quote doubling and trim as the employee lookup; (0) raises an exception
            ' when no client row has this ID.
            drClient = pdsClient.Tables("Client2").Select("ClientID='" & plsClientID.Trim.Replace("'", "''") & "'")(0)
        End If

        With drClient
            .BeginEdit()
            .Item("ClientID") = plsClientID
            .Item("ClientCompany") = "eProject created this temp client"
            .Item("ClientLName") = "Please Complete"
            .Item("ClientFName") = "Please Complete"
            .Item("ClientEmail") = "Please Complete"
            .Item("ClientURL") = "Please Complete"
            .Item("ClientStreet") = "Please Complete"
            .Item("ClientStreet2") = "Please Complete"
            .Item("ClientCity") = "Please Complete"
            .Item("Status") = "Active"
            .Item("Joint_Invoice") = 0
            .Item("Email_Invoice") = 0
            ' Both dates are set to the current time on every call, so modifying an existing
            ' client also resets ClientSince.
            .Item("LastUpdated") = Now()
            .Item("ClientSince") = Now()
            .Item("ClientMemo") = "Please Complete"
            .EndEdit()
        End With

        If pOperation.ToUpper = "ADD" Then
            pdsClient.Tables("Client2").Rows.Add(drClient)
        End If

        ' Update is called only when the DataSet has added or modified rows. The function returns
        ' "SUCCESS" whenever no exception was raised.
        If pdsClient.HasChanges(DataRowState.Modified) Or pdsClient.HasChanges(DataRowState.Added) Then
            pdaClient.Update(pdsClient.Tables("Client2"))
        End If

        sEvent = "SUCCESS"
        Return sEvent

    End Function

#End Region

End Module
