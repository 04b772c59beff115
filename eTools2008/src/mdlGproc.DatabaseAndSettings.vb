' Stores and reads settings in the database through the global connection cnGlobal. It also checks
' the database version and drives the dialogs that switch the program between an Access file and a
' SQL Server database. Most routines share cnGlobal, which gp_cnGlobal opens or closes, and global
' strings such as gs_DBDir, gs_DataProvider and gs_ConnectString that later calls read. Opening a
' database runs from gp_SelectDatabase through gf_FiveOptionDialog to fp_OpenAccessDB or
' fp_openSQLDB. When a new database is picked, these validate it with ValidateDataFile, record it
' in the registry, reload custom labels and the navigator status text, and show the password form
' modally. Failures come back either as an integer code with a ByRef message, or as message boxes.
Option Strict Off
Option Explicit On

Imports Infragistics.Win
Imports System.IO
Imports System.Text
Imports System.Environment
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography


Partial Module mdlGproc

    ''' <summary>
    ''' Writes one SecurityTable row keyed by module and employee, updating it if a probe SELECT
    ''' finds a row and inserting it otherwise, with one command reused for both. Returns 0 on
    ''' success, or 1 with strErrMsg set to the message and stack trace; strErrMsg is left as passed
    ''' on success.
    ''' </summary>
    Function gf_setSecuritySettings(ByVal moduleID As Integer, ByVal EmpId As String, ByVal strSettings As String, ByRef strErrMsg As String) As Integer
        Dim strSQL, strUpdate, strInsert As String
        Dim rsTempo As OleDb.OleDbDataReader
        Dim cmdTempo As OleDb.OleDbCommand
        Dim intErrCode As Integer
        strInsert = "Insert into SecurityTable(ModuleID,EmployeeID,Settings) values("
        strUpdate = "Update SecurityTable set Settings=?"
        strSQL = "Select * from SecurityTable where ModuleID="
        ' moduleID is an Integer joined straight into the SQL, while the employee ID goes in
        ' through a positional ? marker.
        strSQL = strSQL & moduleID
        strSQL = strSQL & " and EmployeeId=?"

        strInsert = strInsert & moduleID & ",?,?)"

        strUpdate = strUpdate & " where EmployeeId=? and ModuleID="
        strUpdate = strUpdate & moduleID & ""
        Try
            cmdTempo = New OleDb.OleDbCommand(strSQL, cnGlobal)
            ' Appending "" turns a Nothing ID into an empty string, so AddWithValue never receives
            ' Nothing.
            cmdTempo.Parameters.AddWithValue("@EmployeeId", EmpId & "")
            rsTempo = cmdTempo.ExecuteReader
            If rsTempo.Read Then
                ' The reader must be closed before the same connection can run the UPDATE.
                rsTempo.Close()
                cmdTempo.CommandText = strUpdate
                ' OleDb binds ? markers by position, not by name, so the list is cleared and
                ' refilled in statement order: Settings first, then EmployeeId.
                cmdTempo.Parameters.Clear()
                cmdTempo.Parameters.AddWithValue("@Settings", strSettings & "")
                cmdTempo.Parameters.AddWithValue("@EmployeeId", EmpId & "")
                Try
                    cmdTempo.ExecuteNonQuery()
                    intErrCode = 0
                Catch ex As Exception
                    intErrCode = 1
                    strErrMsg = ex.Message & vbNewLine & "(" & ex.StackTrace & ")" & vbNewLine
                End Try
            Else
                rsTempo.Close()
                cmdTempo.CommandText = strInsert
                cmdTempo.Parameters.Clear()
                ' The INSERT text lists EmployeeID before Settings, so the parameter order is the
                ' reverse of the UPDATE's.
                cmdTempo.Parameters.AddWithValue("@EmployeeId", EmpId & "")
                cmdTempo.Parameters.AddWithValue("@Settings", strSettings & "")
                Try
                    cmdTempo.ExecuteNonQuery()
                    intErrCode = 0
                Catch ex As Exception
                    intErrCode = 1
                    strErrMsg = ex.Message & vbNewLine & "(" & ex.StackTrace & ")" & vbNewLine
                End Try
            End If
            cmdTempo = Nothing
        Catch ex As Exception
            strErrMsg = ex.Message & vbNewLine & "(" & ex.StackTrace & ")" & vbNewLine
            gf_setSecuritySettings = 1
            intErrCode = 1
        Finally
            If rsTempo IsNot Nothing Then rsTempo.Close()
            ' cmdTempo is set to Nothing on the normal path, so Dispose runs here only when an
            ' exception skipped that assignment.
            If cmdTempo IsNot Nothing Then cmdTempo.Dispose()
        End Try
        gf_setSecuritySettings = intErrCode
    End Function

    ''' <summary>
    ''' Reads VersionNum from Miscellaneous and returns -1 only when it is "9.00"; any other value
    ''' shows a message and calls EndApp. Errors jump to L3. On the invalid-login error it rebuilds
    ''' the connect string and retries from L0; other known errors show a message and return 0.
    ''' </summary>
    Public Function gf_checkversion3SQL(ByRef filetocheck As String) As Integer
        On Error GoTo L3
        Dim cnt As OleDb.OleDbConnection
        Dim cmdTest As OleDb.OleDbCommand
        Dim rsTest As OleDb.OleDbDataReader
        Dim s_temp, s_Msg As String

        Dim intAttempts As Short

        cmdTest = New OleDb.OleDbCommand

L0:
        Call gp_cnGlobal(True)
        With cmdTest
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandText = "SELECT Miscellaneous.VersionNum From Miscellaneous;"
            rsTest = .ExecuteReader
        End With
        ' With several rows, the last row's value wins for both s_temp and gs_versionNum.
        Do While rsTest.Read = True
            s_temp = rsTest("versionNum")
            gs_versionNum = rsTest("versionNum")
        Loop
        rsTest.Close()
        rsTest = Nothing
        cmdTest.Dispose()
        cmdTest = Nothing
        ' With no rows s_temp stays Nothing, and Trim(Nothing) returns "", so an empty table
        ' reports "Unknown".
        If Trim(s_temp) = "" Then
            s_temp = "Unknown"
        End If

        Select Case s_temp.Trim
            Case "9.00"
                'continue
            Case Else
                gf_checkversion3SQL = 0
                MsgBox("Database indicates version number: " & Trim(s_temp) & "Please contact your Software vendor", MsgBoxStyle.Exclamation, "Unknown Version")
                Call EndApp()
        End Select
        gf_checkversion3SQL = -1
        Exit Function
L3:
        If Err.Number = -2147217843 Then 'invalid userid or password 

            ' intAttempts starts at 0 and goes up before each retry, so the counts 0 to 3 each
            ' allow a retry; the fifth failure shows this message and returns 0.
            If intAttempts > 3 Then
                MsgBox("Unable to open the database. Incorrect userid or password", MsgBoxStyle.Critical, "eTools")
                Exit Function
            End If

            intAttempts = intAttempts + 1
            ' Resume ends the active error state, so an error in the recovery code below re-enters
            ' L3 instead of stopping the program.
            Resume 222
222:
            ' The UseWinAuth registry value picks Windows integrated security unless it is "0";
            ' then a fixed guest login is used just to read the stored password.
            If gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "UseWinAuth") <> "0" Then
                'Use windows authentication
                gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";Integrated Security = SSPI;"
            Else
                gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";User ID= BillQuickGuest;Password=<guest-password>"
            End If
            cnt = New OleDb.OleDbConnection(gs_ConnectString)
            cnt.Open()

            With cmdTest
                .Connection = cnt
                .CommandType = CommandType.Text
                .CommandText = "Select ParamValue from BQSTable where ParamName = 'BQDBPassword'"
                rsTest = .ExecuteReader
            End With
            Do While rsTest.Read = True
                gs_DBPassword = rsTest("ParamValue") & ""

                ' The encrypted value is saved to SQLsaPwd before decryption, the same encrypted
                ' form that fp_openSQLDialog stores there.
                Call gp_WritetoReg("\Software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", gs_DBPassword)

                gs_DBPassword = DoDecrypt(gs_DBPassword)

                gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";User ID=" & gs_DBUserid & ";Password=" & gs_DBPassword
                rsTest.Close()
                cnt.Close()
                ' The temporary reader and connection are closed before jumping back to L0, which
                ' reconnects the global connection and rereads the version.
                GoTo L0
            Loop
            ' This point is reached only when BQSTable had no BQDBPassword row, so no new connect
            ' string was built.
            rsTest.Close()
            rsTest = Nothing
            cmdTest.Dispose()
            cmdTest = Nothing

            If (cnt.State = ConnectionState.Open) Then
                cnt.Close()
            End If
        End If
        ' Every error path below leaves the function returning 0.
        gf_checkversion3SQL = 0
        If Err.Number = 3356 Then

            s_Msg = " An error was detected while trying to open the data file." & Chr(10)
            s_Msg = s_Msg & " Seems like the data file is open Exclusively by another user" & Chr(10)
            s_Msg = s_Msg & " Error reported by Data Engine is:" & Chr(10)
            s_Msg = s_Msg & ErrorToString(Err.Number)

            MsgBox(s_Msg, MsgBoxStyle.Exclamation, "WARNING")
            Resume L5
        End If
        If Err.Number = -2147467259 Then

            s_Msg = "eTools can not locate your database on [" & gs_ServerName & "] SQL Server.." & Chr(10)
            s_Msg = s_Msg & " Database Name : " & filetocheck & Chr(10)

            MsgBox(s_Msg, MsgBoxStyle.Exclamation, "WARNING")
            Resume L5
        End If
        ' This error ends the check silently, with no message.
        If Err.Number = -2147217865 Then '2147217865 (80040E37) [Microsoft][ODBC SQL Server Driver][SQL Server]
            Resume L5
        End If

        ' Errors not handled above get one generic message showing the error text.
        If (Err.Number <> 3356) And (Err.Number <> 3024) Then
            s_Msg = "eTools can not open your database..." & Chr(10)
            s_Msg = s_Msg & " Database Name: " & filetocheck & Chr(10)
            s_Msg = s_Msg & " Error reported by Data Engine is:" & Chr(10)
            s_Msg = s_Msg & ErrorToString(Err.Number) & Chr(10)
            MsgBox(s_Msg, MsgBoxStyle.Exclamation, "WARNING")
            Resume L5
        End If
L5:
        On Error Resume Next
    End Function

    ''' <summary>
    ''' For non-SQL providers, appends the message, path and file name as three lines to a file
    ''' named from gs_DBDir with its last three characters replaced by "ldb"; for example
    ''' "C:\Data\Co.mdb" gives "C:\Data\Co.ldb". All errors are suppressed, and an open global
    ''' connection is closed first.
    ''' </summary>
    Public Sub WriteToLogFile(ByVal OutStream As String, ByVal LogType As EventLogEntryType, ByVal mPath As String, ByVal mFileName As String)

        On Error Resume Next

        Dim strMsg As String

        Dim path As String

        If cnGlobal.State = ConnectionState.Open Then
            Call gp_cnGlobal(False)
        End If
        If gs_DataProvider.ToUpper <> "SQL" Then
            path = Left(gs_DBDir, Len(gs_DBDir) - 3) & "ldb"
            ' The writer appends (True) and uses the system's default ANSI encoding.
            Dim PST32 As StreamWriter = New StreamWriter(path, True, System.Text.Encoding.Default)

            strMsg = OutStream & ControlChars.CrLf & mPath & ControlChars.CrLf & mFileName

            PST32.WriteLine(strMsg)
            PST32.Close()
        End If

    End Sub
    ''' <summary>
    ''' Shows frmOptionDlg with the radio button for the last provider ("Access" or "SQL")
    ''' preselected. On OK it sets fixed supervisor credentials and opens the chosen kind of
    ''' database. It returns fp_OpenAccessDB's result for Access, 0 for SQL or any other option, and
    ''' 1 when the dialog is cancelled.
    ''' </summary>
    Public Function gf_FiveOptionDialog(ByVal database As String) As Integer
        Dim f As frmOptionDlg
        Dim optionChosen As Integer = 0
        f = New frmOptionDlg

        f.TopMost = True

        'Set boolean for last database opened to on
        If database = "Access" Then
            f.optOpenAccess.Checked = True
        ElseIf database = "SQL" Then
            f.optOpenSQL.Checked = True
        End If

        f.ShowDialog()

        If f.OkPressed Then
            gs_UserID = "SUPERVISOR"
            gs_DBPwd = "<admin-password>"
            Select Case f.SelectedOption
                Case SelectedOptions.AccessOption
                    optionChosen = fp_OpenAccessDB()
                Case SelectedOptions.SQLOption
                    fp_openSQLDB()
            End Select

        Else
            optionChosen = 1
        End If


        f.Dispose()
        Return optionChosen
    End Function

    ''' <summary>
    ''' Switches to the database in fs_dbdir when it differs from gs_DBDir, ignoring case and outer
    ''' spaces. The file dialog is shown unless skipFileDialog is True, in which case dbDir is taken
    ''' as given. The provider follows the file ending: "mdb" means Jet, anything else means SQL.
    ''' </summary>
    Public Function fp_OpenAccessDB(Optional ByVal skipFileDialog As Boolean = False, Optional ByVal dbDir As String = "") As Integer

        Dim gs_DBDirStored As String
        Dim saverecent As String
        Dim FileOK As Integer

        Dim gs_SQLDBDir As String = String.Empty
        Dim gs_QBDBDir As String
        Dim gs_SQLInitialCatalog As String
        Dim gs_SQLLocationName As String
        Dim gs_ConnectStringStored As String = String.Empty

        gs_QBDBDir = ""
        gs_SQLInitialCatalog = ""
        gs_SQLLocationName = ""


        ' The current file is kept so it can be restored if the new one is refused.
        gs_DBDirStored = gs_DBDir
        gs_ConnectStringStored = gs_ConnectString

        'Get SQLDBDir and SQLInitialCatalog
        If gs_DataProvider = "SQL" Then
            gs_SQLDBDir = "SQL"
            If gs_InitialCatalog Is Nothing Then
                gs_InitialCatalog = ""
            End If
            gs_SQLInitialCatalog = gs_InitialCatalog
            If gs_ServerName Is Nothing Then
                gs_ServerName = ""
            End If
            gs_SQLLocationName = gs_ServerName 'Get the last database name
        Else
            gs_SQLDBDir = "JET"
            ' gs_DBDir must not be Nothing, because the comparison below calls Trim on it.
            If gs_DBDir Is Nothing Then
                gs_DBDir = ""
            End If

            gs_QBDBDir = gs_DBDir 'Get the last database name
        End If

        FileOK = -1
        Application.DoEvents()
        If Not skipFileDialog Then
            gs_TempDBDir = displayDialog(True)
        Else
            gs_TempDBDir = dbDir
        End If
        Application.DoEvents()

        If fs_dbdir.Trim.ToUpper <> gs_DBDir.Trim.ToUpper Then

            Dim gs_dbExtChk As String

            Call gp_cnGlobal(False)

            ' Lowercasing first makes "C:\Data\Co.MDB" give "mdb"; a SQL catalog name without that
            ' ending selects the SQL provider.
            gs_dbExtChk = Microsoft.VisualBasic.Right(fs_dbdir.Trim.ToLower, 3)
            If gs_dbExtChk = "mdb" Then
                gs_ChkDatabaseExt = "mdb"
                gs_DataProvider = "Jet"
                gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", "JET")

            Else
                gs_DataProvider = "SQL"
                gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", "SQL")
            End If

            FileOK = ValidateDataFile(fs_dbdir)
            Application.DoEvents()

            saverecent = gs_DBDir 'Save old database

            gs_DBDir = fs_dbdir

            ' ValidateDataFile returns 0 on refusal. If the refused file ends in mdb, the previous
            ' file is reopened with its own password, its version is rechecked and its company
            ' info is reloaded. Otherwise the function exits, keeping the provider already written
            ' to the registry.
            If (FileOK = 0) Then
                gs_DBDir = gs_DBDirStored 'Return to old database
                frmeToolsReceive.DefInstance.txtBQFile.Text = gs_DBDirStored

                gs_dbExtChk = Microsoft.VisualBasic.Right(fs_dbdir.Trim.ToLower, 3)
                If gs_dbExtChk = "mdb" Then
                    gs_DBPwd = gf_GetPwd(gs_DBDir)
                    CheckPassword(gs_DBDir, gs_ConnectString)
                    gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=" & gs_DBPwd

                    gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "Database", gs_DBDir & "")

                    cnGlobal.Close()
                    Call gf_checkversion2(gs_DBDir, "")
                    gp_GetCompanyInfo() 'the old file's company name again, not the refused one's
                    saverecent = gs_DBDir
                    gs_TempDBDir = gs_DBDir
                Else
                    Exit Function
                End If

            End If
            ' A LOGOFF entry is logged for gs_UserID only when a connect string exists.
            If gs_ConnectString <> "" Then
                Call gf_UserLog(gs_UserID, "LOGOFF")
            End If
            gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "Database", gs_TempDBDir)
            gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "DataProvider", "JET")


            gs_SecurityOn = isSecurityOn()
            If cnGlobal.State = ConnectionState.Closed Then
                cnGlobal.Open()
            End If
            'CustomLabels
            gp_FillCustomLabelsArrays()

            fp_CustomLabelsOnNavigatorLoad()

            frmNavigator.DefInstance.Refresh()
            frmNavigator.DefInstance.StatusStrip1.Items.Item(0).Text = gs_DBDir

            frmPassword.DefInstance.Hide()
            ' ShowDialog throws on a form that is already visible, so the form is hidden first.
            frmPassword.DefInstance.ShowDialog()

            gs_DBDir = saverecent
        End If
    End Function

    ''' <summary>
    ''' Runs any SQL text on cnGlobal and returns the first column of the first row as text. Blank
    ''' input returns "" without touching the connection. Under Resume Next, a failed query or no
    ''' row (o is Nothing, so ToString fails) leaves the result as "".
    ''' </summary>
    Public Function gf_ExecuteQueryScalar(ByVal pString As String) As String

        Dim cmdTemp As OleDb.OleDbCommand

        Dim ret As String
        ret = ""

        If pString.Trim = "" Then
            Return ret
        End If
        On Error Resume Next
        Call gp_cnGlobal(True)

        cmdTemp = New OleDb.OleDbCommand()
        With cmdTemp
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            ' The timeout comes from the CommandTimeOut registry setting and defaults to "90"
            ' seconds, converted implicitly under Option Strict Off.
            .CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
            .CommandText = pString
        End With
        Dim o As Object = cmdTemp.ExecuteScalar()
        ret = o.ToString()
        cmdTemp = Nothing

        Return ret

    End Function

    Public Sub fp_openSQLDB()

        Dim msg As String

        ' The tip shows only while OpenSQLFirstTime is not "0"; the flag is cleared before the
        ' message, so later calls skip it.
        If (gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "OpenSQLFirstTime") <> "0") Then
            Call gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "OpenSQLFirstTime", "0")
            msg = "You are opening BillQuick SQL Database for the first time." & Chr(10)
            msg = msg & "It is recommended that you review the help file's 'BillQuick " & Chr(10)
            msg = msg & "Enterprise' Section prior to using SQL features of this product." & Chr(10) & Chr(10)

            Call MessageBox.Show(msg, "Tip", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Call fp_openSQLDialog()

    End Sub

    ''' <summary>
    ''' Shows frmSSDB and, on success, saves the server, catalog, user and password to the registry
    ''' with the provider set to SQL. It then closes the global connection and validates the
    ''' catalog. On a cancel it only resets the cursor and disposes the form.
    ''' </summary>
    Public Function fp_openSQLDialog()
        Dim frmSSDBSelect As New frmSSDB
        Dim result As Int32
        Dim dataFile As String

        frmSSDBSelect.fromOpen = True
        Try
            Call frmSSDBSelect.ShowDialog()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try

        If Not frmSSDBSelect.success Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            frmSSDBSelect.Dispose()
            Exit Function
        End If

        Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataSource", frmSSDBSelect.ServerName)
        Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", "SQL")
        Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "InitialCatalog", frmSSDBSelect.DataFileNameName)
        Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "SQLsaID", frmSSDBSelect.UserName)

        ' A non-empty password is stored encrypted; an empty one is stored as "".
        If frmSSDBSelect.Passwd <> "" Then
            Call gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", DoEncrypt(frmSSDBSelect.Passwd))
        Else
            Call gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", "")
        End If

        frmSSDBSelect.Dispose()

        Call gp_cnGlobal(False)

        gs_DataProvider = "SQL"
        dataFile = frmSSDBSelect.DataFileNameName
        result = ValidateDataFile(dataFile)
        Dim saverecent As String = gs_DBDir

        'Save old database
        If (result) Then
            If gs_ConnectString <> "" Then
                Call gf_UserLog(gs_UserID, "LOGOFF")
            End If

            gs_SecurityOn = isSecurityOn()
            gp_FillCustomLabelsArrays()
            'CustomLabels
            fp_CustomLabelsOnNavigatorLoad()

            frmNavigator.DefInstance.Refresh()
            frmNavigator.DefInstance.StatusStrip1.Items.Item(0).Text = gs_DBDir

            frmPassword.DefInstance.Hide()
            frmPassword.DefInstance.ShowDialog()

            gs_DBDir = saverecent
        End If

    End Function

    ''' <summary>
    ''' Returns -1 when gp_GetDBInfo sets gb_fileOK, gf_checkversion2 succeeds and the time-lock
    ''' check passes, and 0 otherwise. An exception is reported and returns the value reached so
    ''' far.
    ''' </summary>
    Function ValidateDataFile(ByRef filename As String) As Short
        Dim myReturn As Short
        Dim ans As Integer

        Try

            gs_checksplash = False
            ' The extra parentheses pass a copy, so gp_GetDBInfo cannot change the caller's ByRef
            ' filename.
            Call gp_GetDBInfo((filename))
            If gb_fileOK Then


                ' State 1 is ConnectionState.Open; the connection is closed so gp_cnGlobal(True)
                ' reopens it after gp_GetDBInfo has run.
                If cnGlobal.State = 1 Then
                    cnGlobal.Close()
                End If

                Call gp_cnGlobal(True)

                If gf_checkversion2(filename, "") = True Then

                    myReturn = -1

                    gp_GetCompanyInfo()
                    If gf_CheckLicensing(cnGlobal, gs_CoName, "ET08", "eTools", "2008V900") = -1 Then
                        ' gi_ForceLogin is set only when licensing returns -1 and more employees
                        ' exist than paid users.
                        If gl_NumofEmp > gvi_NumOfPaidUsers Then
                            gi_ForceLogin = -1
                        End If
                    End If

                    ans = gf_CheckTimeLock(gs_CoName, gs_ProdCode, gs_ProdName, "2008V900")
                    ' A result of 0 or less keeps the file accepted; 999 or 1000 switch to
                    ' enterprise settings with five paid users; any other positive result rejects
                    ' the file with a message.
                    If ans > 0 Then
                        If ans = 999 Or ans = 1000 Then
                            gvi_NumOfPaidUsers = 5
                            gs_ProdFlavor = "ENT"
                            gs_ProdCode = "ET08"
                            gs_ProdName = "BillQuick eTools Enterprise"
                        Else
                            myReturn = 0
                            MessageBox.Show("The License Key / Company Name could not be validated!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If

                Else
                    myReturn = 0
                End If
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try
        ValidateDataFile = myReturn
    End Function

    ''' <summary>
    ''' Closes each of the four main forms that is loaded, then shows the database option dialog and
    ''' discards its result.
    ''' </summary>
    Public Sub gp_SelectDatabase(ByVal database As String)
        'Close any selected database

        If mdlGMain.IsLoaded_frmMainTime Then
            frmMaintime.DefInstance.Close()
        End If
        If mdlGMain.IsLoaded_frmMainExpense Then
            frmMainExpense.DefInstance.Close()
        End If
        If mdlGMain.IsLoaded_frmMainUpdate Then
            frmMainUpdate.DefInstance.Close()
        End If
        If mdlGMain.IsLoaded_frmMainReceive Then
            frmeToolsReceive.DefInstance.Close()
        End If


        Call gf_FiveOptionDialog(database)

    End Sub

    ''' <summary>
    ''' Reads one ParamValue from BQSTable and returns it trimmed; a missing row or an error gives
    ''' "".
    ''' </summary>
    Function gf_GetSettings(ByRef AppName As String, ByRef KeyName As String) As String

        On Error Resume Next

        Dim cmdTemp As OleDb.OleDbCommand
        Dim strSQL As String
        Dim paramName As String

        Dim test As String

        ' State 0 is ConnectionState.Closed.
        If cnGlobal.State = 0 Then
            cnGlobal.Open()
        End If

        ' BQDBPassword, in any case, or an empty AppName is looked up by the bare key; otherwise
        ' AppName "Mail" with KeyName "Server" becomes "Mail_Server".
        If UCase(KeyName) = "BQDBPASSWORD" Or AppName = "" Then
            paramName = KeyName
        Else
            paramName = AppName & "_" & KeyName
        End If
        strSQL = "SELECT ParamValue FROM BQSTable WHERE ParamName = ?;"


        cmdTemp = New OleDb.OleDbCommand(strSQL, cnGlobal)
        cmdTemp.Parameters.AddWithValue("@ParamName", paramName & "")

        test = cmdTemp.ExecuteScalar & ""

        cmdTemp.Dispose()
        Return Trim(test)
    End Function

End Module
