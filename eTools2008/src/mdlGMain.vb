Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.IO
Imports System.Text
Imports BQTimeLock90Net
Imports BQUserManagment90.clsWebUser
Imports System.Diagnostics
#Region "Module mdlGMain"
''' <summary>
''' Startup, connection, password, licensing and update routines share the globals below. main
''' drives the order: gp_GetDBInfo, then license and time-lock checks, then the navigator form, then
''' the update prompt. The single counted connection cnGlobal is opened and closed through
''' gp_cnGlobal.
''' </summary>
Friend Module mdlGMain
    Public gb_useradded As Boolean = False
    Public gb_usersaved As Boolean = False
    ''' <summary>
    ''' The one shared connection. gp_cnGlobal opens it and closes it, counting nested opens in
    ''' Num_of_open_Cn.
    ''' </summary>
    Public cnGlobal As OleDbConnection = New OleDbConnection
    Public Num_of_open_Cn As Short
    ''' <summary>
    ''' Sits near the top of the 64-bit scaled-integer Currency range.
    ''' </summary>
    Public Const CurrencyMaxValue As Double = 922337203685477.5
    ''' <summary>
    ''' gs_DBName is the bare file name. gs_DBDir is the full path for Jet, or a display text of
    ''' server and catalog for SQL Server.
    ''' </summary>
    Public gs_DBName As String            'Company file name for the system file
    Public gs_directory As String         'Database directory
    Public gs_SettingsPath As String
    Public gs_DBDir As String
    Public gs_Password As String
    Public gs_UserID As String
    Public gs_TempUserID As String
    Public gs_TempPassword As String
    Private ls_licKey As String
    Private li_FileOK As Integer
    Public gs_BQKey As String
    Public gi_askforDatafile As Short
    Public gi_ForceLogin As Integer
    Public gi_TimerinProgress As Boolean
    Public gb_frmreceiveLoad As Boolean
    Public gb_Success As Boolean
    ''' <summary>
    ''' Created with the module, so main and gp_GetDBInfo drive the same splash instance. main
    ''' disposes it once loading finishes.
    ''' </summary>
    Public objSplash As New frmsplash
    Public gs_SecurityOn As String
    Public gs_DllPath As String
    Public gs_DataSource As String
    Public gs_DatabaseType As String
    Public gb_blnPassDialogShown As Boolean = False
    Public IsLoaded_frmMainTime As Boolean
    Public IsLoaded_frmMainExpense As Boolean
    Public IsLoaded_frmMainUpdate As Boolean
    Public IsLoaded_frmMainReceive As Boolean
    Public Isloaded_FrmNavigator As Boolean
    Public Isloaded_frmLicense As Boolean
    Public Function PrevInstance() As Boolean
        Try
            Dim strModName As String

            strModName = System.Diagnostics.Process.GetCurrentProcess.ProcessName

            ' The count includes this process, so more than one means another copy is running. The
            ' empty Catch leaves the result False.
            If Process.GetProcessesByName(strModName).Length > 1 Then
                'We ARE the second copy
                PrevInstance = True
            Else
                'We are the only copy (of this program anyway.)
                PrevInstance = False
            End If
        Catch
        End Try
    End Function
    ''' <summary>
    ''' STAThread gives the UI thread the single-threaded apartment that Windows Forms and the
    ''' common dialogs need.
    ''' </summary>
    <STAThread()> _
    Public Sub main()

        Application.EnableVisualStyles()
        If PrevInstance() = True Then

            MessageBox.Show("Instance of eTools is already running", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If
        '***** WARNING: problem In win 95 and NT ****
        '   ********   For win 95 & win98 & NT users   **********
        If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Right < 800 Or System.Windows.Forms.Screen.PrimaryScreen.Bounds.Bottom < 600 Then
            MessageBox.Show("BillQuick eTools 2008 needs minimum 800 x 600 resolution to run.")
            Exit Sub
        End If

        Dim wzard As FrmStartUp
        Dim ls_filename As String
        Dim ls_Provider As String
        Dim Li_TimeLock As Integer
        Dim Ls_Msg As String
        Dim ls_sql As String

        ' Each line reads the file version info of the running assembly again: the full version
        ' text, then the major and minor parts.
        gs_Version = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
        gs_Major = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMajorPart
        gs_Minor = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart
        AppPath = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
        gsHelpFilePath = AppPath + "\eTools9.chm"
        gi_askforDatafile = 0
        gs_SecurityOn = "False"
        gs_DBPwd = "admin"
        gs_DataProvider = "JET"
        gl_CursorLocation = adUseClient
        gl_ConnectTimeout = 15
        gs_ConnectString = ""
        gs_BQKey = "ET90"

        'check if the wizard need to run, first time running
        If mdlGproc.gf_GetRegSetting(gs_BQKey, "GENERAL", "Load_Wizard", "0") = "0" Then
            wzard = New FrmStartUp
            Application.Run(wzard)
            wzard.Close()
        End If
        ' On failure, gp_GetDBInfo sets gi_askforDatafile to -1, which leads to the file prompt
        ' below.
        Call gp_GetDBInfo("REG")
        If gi_askforDatafile = -1 Then
            ls_filename = displayDialog(True)
            If ls_filename = "" Then
                Exit Sub
            End If
            ' The chosen file is stored under this program's key together with the DataProvider
            ' copied from the BQ90 key. gp_GetDBInfo then reloads everything from the registry.
            ls_Provider = DeclareRegistry.gf_GetfromReg("software\BRINOMEX\BQ90", "DataProvider")
            Call DeclareRegistry.gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "Database", ls_filename)
            Call DeclareRegistry.gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "DataProvider", ls_Provider)
            Call gp_GetDBInfo("REG")
            gi_askforDatafile = 0
        End If
        ' Reached with 0 only when the data file was found. gb_fileOK still has to confirm its
        ' version before loading goes on.
        If gi_askforDatafile = 0 Then
            If gb_fileOK = False Then
                MessageBox.Show("Application eTools Will Be Terminated!", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            gs_SecurityOn = isSecurityOn()
            ' The progress steps of 20, 50, 60, 70 and 100 follow the 10 that gp_GetDBInfo set
            ' when it showed the splash.
            objSplash.pbar.Value = 20

            'Added the Company name on splash - scr 3974
            Call gp_GetCompanyInfo()
            objSplash.lblCoName.Text = gs_CoName
            objSplash.pbar.Value = 50

            Application.DoEvents()
            objSplash.pbar.Value = 60

            'If cHECKPREREGISTERED
            If gf_CheckLicensing(cnGlobal, gs_CoName, "ET08", "eTools", "2008V900") = True Then
                If gl_NumofEmp > gvi_NumOfPaidUsers Then
                    gi_ForceLogin = True
                End If
            End If
            ' Dropping TopMost while the time lock is checked keeps any message it shows from
            ' sitting under the splash. TopMost is set back afterwards.
            objSplash.TopMost = False

            'CHECK TIMELOCK
            Li_TimeLock = gf_CheckTimeLock(gs_CoName, "ET08E", "eTools", "2008V900")
            ' A result of 0 or less goes on unchanged. 999 or 1000 switch the edition values to
            ' the enterprise ones with 5 paid users. Any other positive value clears the stored
            ' Database path and ends the program.
            If Li_TimeLock > 0 Then
                If Li_TimeLock = 999 Or Li_TimeLock = 1000 Then
                    gvi_NumOfPaidUsers = 5
                    gs_ProdFlavor = "ENT"
                    gs_ProdCode = "ET08E"
                    gs_ProdName = "BillQuick eTools Enterprise"
                Else
                    MessageBox.Show("The License Key / Company Name could not be validated!" & vbCrLf & "eTools will be terminated.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Application.Exit()
                    Call DeclareRegistry.gp_WritetoReg("software\BRINOMEX\ET90", "Database", "")
                    End
                End If
            End If
            objSplash.TopMost = True

            ' Opens the counted connection, which the matching gp_cnGlobal(False) at the end of
            ' main closes.
            Call gp_cnGlobal(True)
            ls_sql = "Select Count(EmployeeID) From WebUsers Where Left(Misc1,4)='ET08';"
            Dim cmdUsers As New OleDbCommand(ls_sql, cnGlobal)
            gl_BQUsers = cmdUsers.ExecuteScalar

            ' Only with a non-blank gs_Lickey do users over the limit lead to all ET08 WebUsers
            ' rows being deleted and a forced login. With a blank key, the rows are left alone.
            If gl_BQUsers > gvi_NumOfPaidUsers Then
                If gs_Lickey <> "" Then
                    Ls_Msg = "eTools has detected that the number of employees marked" & vbLf
                    Ls_Msg += "as users exceeds the authorized user limit. To purchase " & vbLf
                    Ls_Msg += "additional licenses, please call your software vendor." & vbLf
                    Ls_Msg += "eTools will reset all employees as non-users. Please login" & vbLf
                    Ls_Msg += "as 'SUPERVISOR'."
                    MessageBox.Show(Ls_Msg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ls_sql = "Delete From WebUsers Where Left(Misc1,4)='ET08';"
                    cmdUsers = New OleDbCommand(ls_sql, cnGlobal)
                    cmdUsers.ExecuteNonQuery()
                    gl_BQUsers = 0
                    gi_ForceLogin = True
                    cmdUsers.Dispose()
                End If
            End If

            objSplash.pbar.Value = 70

            objSplash.pbar.Value = 100
            objSplash.Dispose()

        End If

        ' Application.Run blocks until the navigator closes. When Auto_Update is "1", the update
        ' check runs first.
        If Not Isloaded_FrmNavigator Then
            If mdlGproc.gf_GetRegSetting(gs_BQKey, "GENERAL", "Auto_Update", "0") = "1" Then
                ' Under Option Strict Off, the registry string is compared with the number 1 after
                ' conversion.
                If mdlGproc.gf_GetRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", "0") = 1 Then
                    gs_AutoUpdateFolder = mdlGproc.gf_GetRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", "0")
                Else
                    gs_AutoUpdateFolder = ""
                End If
                ' MessageOnly is True here, so gp_GetUpdates at most shows the update notice and
                ' never downloads.
                gp_GetUpdates(True)
            End If
            Application.Run(frmNavigator.DefInstance)
            Application.DoEvents()
        End If

        ' gp_GetUpdates and gf_GetWebDoc set RunUpdate to "1" after a download. Accepting launches
        ' the updater and resets the flag to "0". Declining leaves it at "1", so the question
        ' comes back on the next exit.
        If mdlGproc.gf_GetRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "0") = "1" Then
            If MessageBox.Show("Would you like to install the recently downloaded update?", "eTools Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Shell(AppPath + "\eToolsUpdate.exe")
                mdlGproc.gf_SaveRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "0")
            End If
        End If

        ' Balances the open made earlier in main. With a count of 1 or less, this closes cnGlobal.
        Call gp_cnGlobal(False)
    End Sub
    ''' <summary>
    ''' Works out the provider, connect string and data file, shows the splash, then checks the
    ''' database version into gb_fileOK. filename "REG" takes the Jet path from the registry; any
    ''' other value is used as the path. Any failure to find a file sets gi_askforDatafile to -1 and
    ''' clears gs_DBDir.
    ''' </summary>
    Public Sub gp_GetDBInfo(ByVal filename As String)

        Dim ls_DataSource As String, ls_Provider As String
        Dim fileOK As Short
        Dim li_strlen As Short, li_FileVer As Short
        Dim ls_InitialCatalog As String
        gs_DBName = ""
        gs_DBDir = ""
        gs_BQKey = "ET90"

        ls_Provider = DeclareRegistry.gf_GetfromReg("software\BRINOMEX\" & gs_BQKey, "DataProvider")
        ' A missing DataProvider value defaults to JET and is written back, so later reads find
        ' it.
        If ls_Provider = "" Then
            '*********** WARNING: Reg dependence *********
            ls_Provider = "JET"
            DeclareRegistry.gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "DataProvider", "JET")
        End If
        gs_DataProvider = ls_Provider.Trim
        gs_ConnectString = ""
        gl_ConnectTimeout = 15
        gl_ConnectMode = CursorLocationEnum.adUseClient
        ' For SQL Server, both the server and the catalog are required. Missing either one shows a
        ' message, sets the ask flag and returns before the splash is shown.
        If gs_DataProvider.ToUpper = "SQL" Then
            ls_DataSource = DeclareRegistry.gf_GetfromReg("software\BRINOMEX\" & gs_BQKey, "DataSource")
            If ls_DataSource = "" Then
                MessageBox.Show("Server name is required. Application aborted!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
                gi_askforDatafile = -1
                gs_DBDir = ""
                Exit Sub
            End If
            gs_ServerName = ls_DataSource
            ls_InitialCatalog = DeclareRegistry.gf_GetfromReg("software\BRINOMEX\" & gs_BQKey, "InitialCatalog")
            If ls_InitialCatalog = "" Then
                MessageBox.Show("Database name is required. Application aborted!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
                gi_askforDatafile = -1
                gs_DBDir = ""
                Exit Sub
            End If
            gs_InitialCatalog = ls_InitialCatalog
            '*** MODIFIED - To receive gs_DBUserID and GS_Password for XPSConnectString
            gs_DBUserid = DeclareRegistry.gf_GetfromReg("software\BRINOMEX\" & gs_BQKey, "SQLsaID")
            gs_DBPassword = DeclareRegistry.gf_GetfromReg("software\BRINOMEX\" & gs_BQKey, "SQLsaPwd")
            ' The stored value is encrypted, and DoDecrypt turns it back into the password used in
            ' the connect string.
            gs_DBPassword = DoDecrypt(gs_DBPassword)
            ' Any UseWinAuth value other than "0", including a missing "" value, selects
            ' integrated security instead of the user id and password.
            If DeclareRegistry.gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "UseWinAuth") <> "0" Then
                gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName _
                                & ";Initial Catalog=" & gs_InitialCatalog & ";Integrated Security = SSPI;"
            Else
                '***MODIFIED - ConnectString construction for SQL server accomdations
                gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName _
                                 & ";Initial Catalog=" & gs_InitialCatalog & ";User ID=" & gs_DBUserid & ";Password=" & gs_DBPassword
            End If
            ' For SQL Server, gs_DBDir becomes display text rather than a file path.
            gs_DBDir = gs_ServerName & " :: " & gs_InitialCatalog & "[SQL Server]"
            gs_Provider = "SQLOLEDB"
        ElseIf gs_DataProvider.ToUpper = "ORACLE" Then
            gs_Provider = "MSDAORA"
        ElseIf gs_DataProvider.ToUpper = "ODBC" Then
            gs_ConnectString = "Provider=MSDASQL;DSN= gs_AppName;User ID=admin;Password=" & gs_DBPwd
            gs_Provider = "MSDASQL"
        Else
            If filename = "REG" Then
                'MODIFIED - To reference REGKEY "DataBase" under XP
                ls_Provider = DeclareRegistry.gf_GetfromReg("software\BRINOMEX\" & gs_BQKey, "DataBase")
            Else
                ls_Provider = filename
            End If
            ' With no Database value under this program's key, the Database value under the BQ90
            ' key is used.
            If ls_Provider = "" Then
                '********* WARNING: Registry DPendence *******
                ls_Provider = DeclareRegistry.gf_GetfromReg("software\BRINOMEX\BQ90", "DataBase")
            End If
            gs_DBDir = ls_Provider
            If gs_DBDir = "" Then
                GoTo l_AskDatafile
            End If
            ' Dir returns the bare file name when the path exists, and "" otherwise. For example,
            ' "C:\Data\Co.mdb" gives "Co.mdb".
            gs_DBName = Dir(gs_DBDir).Trim
            ' The first miss offers the file dialog. A miss after the dialog shows a message and
            ' falls to the ask-for-file label.
            If gs_DBName.Trim = "" Then
                gs_DBDir = displayDialog(True)
            End If
            If gs_DBDir = "" Then
                GoTo l_AskDatafile
            End If
            gs_DBName = Dir(gs_DBDir).Trim
            If gs_DBName.Trim = "" Then
                MessageBox.Show("Unable to find the specified database file  " & gs_DBDir & "", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                GoTo l_AskDatafile
            End If
            ' The path that was found is saved together with the JET provider, so the next start
            ' reads it directly.
            Call DeclareRegistry.gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "Database", gs_DBDir)
            Call DeclareRegistry.gp_WritetoReg("software\BRINOMEX\" & gs_BQKey, "DataProvider", "JET")
            ' Anything from the first null character on is dropped from the name.
            If Not IsDBNull(gs_DBName) Then
                li_strlen = InStr(1, gs_DBName, vbNullChar)
                If li_strlen > 0 Then
                    gs_DBName = Left(gs_DBName, li_strlen - 1)
                End If
            End If
            ' For "C:\Data\Co.mdb" with name "Co.mdb", gs_directory is "C:\Data\" and
            ' gs_SettingsPath becomes "C:\Data\Co.BQS", because the last three characters are
            ' replaced.
            gs_directory = Left(gs_DBDir, gs_DBDir.Trim.Length - gs_DBName.Trim.Length)
            gs_SettingsPath = gs_directory & Left(gs_DBName.Trim, gs_DBName.Trim.Length - 3) & "BQS"
            gs_TempDBDir = gs_DBDir
            ' gf_GetPwd reads the password from the matching .PWD file or the registry, prompting
            ' when neither has one.
            gs_DBPwd = gf_GetPwd(gs_TempDBDir)
            gs_DataProvider = ls_Provider.Trim
            gs_ConnectString = ""
            gl_CursorLocation = adUseClient
            gl_ConnectTimeout = 15
            gl_ConnectMode = CursorLocationEnum.adUseClient
            gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_TempDBDir & ";Jet OLEDB:Database Password=" & gs_DBPwd
            gs_Provider = "Microsoft.Jet.OLEDB.4.0"
        End If
        ' The splash is shown here, after the connect string is known and before the version
        ' check.
        If gs_checksplash = True Then
            objSplash.TopMost = True
            objSplash.Show()
            objSplash.pbar.Value = 10
        End If
        Application.DoEvents()
        ' A result of -1 from gf_checkversion3SQL means the SQL Server database passes. Any other
        ' result sets gb_fileOK to False and falls through to the ask-for-file label.
        If gs_DataProvider.ToUpper = "SQL" Then
            li_FileVer = gf_checkversion3SQL(gs_InitialCatalog)
            If li_FileVer = -1 Then
                gb_fileOK = True
                Exit Sub
            Else
                gb_fileOK = False
            End If
        Else
            '*** MODIFIED - To call CheckPassword routine
            Call CheckPassword(gs_DBDir, gs_ConnectString)
            fileOK = gf_checkversion2(gs_DBDir)
            If fileOK = -1 Then
                gb_fileOK = True
            Else
                '*** MEssage - Not required. Lets give him another dialog for file selection
                gs_DBDir = displayDialog(True)
                If gs_DBDir = "" Then
                    gb_fileOK = False
                    Exit Sub
                Else
                    '******** MOdified for new connectstr ***
                    gs_DBPwd = gf_GetPwd(gs_DBDir)
                    gs_TempDBDir = gs_DBDir
                    gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=" & gs_DBPwd
                    '*** MODIFIED - To call CheckPassword routine
                    Call CheckPassword(gs_DBDir, gs_ConnectString)
                    Call DeclareRegistry.gp_WritetoReg("software\BRINOMEX\ET90", "Database", gs_DBDir & "")
                    '***** Closing if cnGlobal object is alive  ****
                    cnGlobal.Close()
                    '********** Checking to see if the file is OK ********
                    gb_fileOK = gf_checkversion2(gs_DBDir)
                End If
            End If
            ' The Jet path always leaves here, so only the GoTo jumps and a failed SQL check reach
            ' the label below.
            Exit Sub
        End If
' Reached by the GoTo jumps in the Jet branch and by fall-through from a failed SQL Server version
' check.
l_AskDatafile:
        gi_askforDatafile = -1
        gs_DBDir = ""
    End Sub
    ''' <summary>
    ''' Returns the decrypted database password. It reads the encrypted value from a .PWD file
    ''' beside the data file, falls back to the registry or a prompt, and writes the encrypted value
    ''' back to both the file and the registry. filename is ByRef, so the caller's variable also
    ''' receives the trimmed value.
    ''' </summary>
    Public Function gf_GetPwd(ByRef filename As String) As String
        Dim ls_pwd As String 'User pwd
        Dim lo_StreamRead As IO.StreamReader
        Dim lo_StreamWrt As IO.StreamWriter

        Dim ls_EncryptPwd As String
        Dim ls_stramName As String

        filename = MyTrim(filename)
        'M-644-stramname is changed to pwd file,as the pwd file is
        'no longer a binary file.
        ls_stramName = Left(filename, Len(filename) - 3) & "PWD"

        ' With Resume Next, a missing or unreadable .PWD file does not stop the function. Its
        ' error number is checked on the next condition.
        On Error Resume Next

        lo_StreamRead = New IO.StreamReader(ls_stramName, System.Text.Encoding.Default)
        ls_EncryptPwd = lo_StreamRead.ReadToEnd()
        lo_StreamRead.Close()
        If Err.Number = 91 Or Err.Number = 53 Or ls_EncryptPwd.Trim = "" Then
            'If the Pwd file does not exist, ask the user what is the pwd.
            ls_pwd = gf_GetRegSetting(gs_BQKey, "GENERAL", "PWD", "7695A853FE3C")
            If ls_pwd = "" Then
                ' Only an empty registry value leads to a prompt. The typed text is encrypted so
                ' the file and the registry hold the same form.
                Dim frmPwd As New frmPrompt
                frmPwd.TopMost = True
                frmPwd.Text = "Invalid Password!"
                frmPwd.Label1.Text = "Please retype your database password:"
                frmPwd.ShowDialog()
                ls_pwd = frmPwd.TextBox1.Text.Trim()
                ls_pwd = DoEncrypt(ls_pwd)
                '*** Modified for "NO PWd" option
                If ls_pwd = "" Then
                    Exit Function
                End If
            End If
            ' The caller gets the decrypted value, while the file and the registry store the
            ' encrypted one.
            gf_GetPwd = DoDecrypt(ls_pwd)
            lo_StreamWrt = New IO.StreamWriter(ls_stramName, False, System.Text.Encoding.Default)
            lo_StreamWrt.WriteLine(ls_pwd)
            lo_StreamWrt.Close()
            Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "PWD", ls_pwd)
        Else
            ls_EncryptPwd = ls_EncryptPwd.Trim()
            gf_GetPwd = DoDecrypt(ls_EncryptPwd)
            '*** End modified for "NO PWD" option

            If gf_GetPwd.Trim = "" Then
                gf_GetPwd = "admin"
                ls_EncryptPwd = DoEncrypt(gf_GetPwd)
                lo_StreamWrt = New IO.StreamWriter(ls_stramName, False, System.Text.Encoding.Default)
                lo_StreamWrt.WriteLine(ls_EncryptPwd)
                lo_StreamWrt.Close()
                Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "PWD", ls_EncryptPwd)
            Else
                ' Otherwise only the registry copy is refreshed from the file's value.
                Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "PWD", ls_EncryptPwd)
            End If
            lo_StreamWrt.Close()
            '*** End modified for "NO PWD" option
            Exit Function

        End If
    End Function
    ''' <summary>
    ''' Reference-counted open and close of cnGlobal. For example, opening twice sets the count to
    ''' 2, the first close only lowers it to 1, and the second close shuts the connection and resets
    ''' the count to 0. Errors show a connection message and leave the count unchanged.
    ''' </summary>
    Public Sub gp_cnGlobal(ByRef OpenCnFlag As Boolean, Optional ByVal ConnectString As String = "")
        Try
            ' An explicit connect string closes an open connection first, since OleDbConnection
            ' only accepts a new ConnectionString while closed.
            If ConnectString = "" Then
                ConnectString = gs_ConnectString
            Else
                If cnGlobal.State = ConnectionState.Open Then
                    cnGlobal.Close()
                End If
            End If

            If OpenCnFlag = True Then
                If cnGlobal.State = ConnectionState.Closed Then
                    With cnGlobal
                        .ConnectionString = ConnectString
                        .Open()
                    End With
                End If
                ' The count rises even when the connection was already open, so each open call
                ' needs its own close call.
                Num_of_open_Cn = Num_of_open_Cn + 1
            Else
                ' Closing an already-closed connection just resets the count to 0.
                If cnGlobal.State = ConnectionState.Closed Then
                    Num_of_open_Cn = 0
                Else
                    If Num_of_open_Cn > 1 Then
                        Num_of_open_Cn = Num_of_open_Cn - 1
                    Else
                        cnGlobal.Close()
                        Num_of_open_Cn = 0
                    End If
                End If
            End If
        Catch ex As Exception
            ' The SQL Server failures are told apart by message text and source, and everything
            ' else goes to gp_ExceptionHandler.
            If InStr(ex.Message(), "[DBNETLIB][ConnectionOpen (Connect()).]") <> 0 Then
                MessageBox.Show("Connect Error..." & vbCrLf & "Database connection failed.", "BillQuick eTools 2008", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf InStr(ex.Message(), "Login failed for user ''.") <> 0 Then
                MessageBox.Show("Trusted Connection Failed! Please check your authentication settings.", "BillQuick eTools 2008", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf ex.Source() = "Microsoft OLE DB Provider for SQL Server" Then
                MessageBox.Show("Trusted Connection Failed! Please check your UserID and Password.", "BillQuick eTools 2008", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns -1 only when Miscellaneous.VersionNum trims to "9.00". Any other version shows a
    ''' conversion message and returns 0, as do errors. When several rows exist, the last one read
    ''' decides. The version is also stored in gs_versionNum.
    ''' </summary>
    Public Function gf_checkversion2(ByRef filetocheck As String, Optional ByRef ConnectString As String = "") As Short
        Dim Db_version As String
        Dim lrs_bqDBVer As OleDbDataReader
        Dim lcmd_cmd As New OleDbCommand
        Dim ls_msg As String

        ' Any failure from here on, including opening the connection, jumps to the error handler.
        On Error GoTo l_errFoundFile

        ' A non-empty ConnectString reopens cnGlobal with it. Otherwise the counted connection is
        ' opened with gs_ConnectString.
        If ConnectString <> "" Then
            Call gp_cnGlobal(True, ConnectString)
        Else
            Call gp_cnGlobal(True)
        End If
        With lcmd_cmd
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandText = "SELECT Miscellaneous.VersionNum From Miscellaneous"
            lrs_bqDBVer = .ExecuteReader
        End With
        While lrs_bqDBVer.Read
            Db_version = lrs_bqDBVer.Item("versionNum")
            gs_versionNum = lrs_bqDBVer.Item("versionNum")
        End While
        lrs_bqDBVer.Close()
        lrs_bqDBVer = Nothing
        lcmd_cmd.Dispose()
        lcmd_cmd = Nothing
        If Db_version.Trim = "9.00" Then GoTo l_PassWord
        MessageBox.Show("Database indicates version number: " & Db_version.Trim & vbCrLf & "You need to convert your Database file to Ver 9.0" & vbCrLf & "Please contact your Software vendor.", "Incorrect Version", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        GoTo l_exit
l_PassWord:
        gf_checkversion2 = -1
        Exit Function
l_errFoundFile:

        gf_checkversion2 = 0
        ' Error 3356 gets the exclusive-use message and -2147467259 gets the file-not-found
        ' message. -2147217865 exits silently. Any other code except 3024 gets the generic message
        ' with the engine's error text.
        If Err.Number = 3356 Then
            ls_msg = " An error was detected while trying to open the data file." & vbLf
            ls_msg = ls_msg & " Seems like the data file is open Exclusively by another user" & vbLf
            ls_msg = ls_msg & " Error reported by Data Engine is:" & vbLf
            ls_msg = ls_msg & ErrorToString(Err.Number)
            MsgBox(ls_msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "WARNING")
            Resume l_exit
        End If
        If Err.Number = -2147467259 Then
            ls_msg = " BillQuick can not locate your data file..." & vbLf
            ls_msg = ls_msg & " File Name: " & filetocheck & vbLf
            MsgBox(ls_msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "WARNING")
            Resume l_exit
        End If
        If Err.Number = -2147217865 Then
            Resume l_exit
        End If

        If Err.Number <> 3356 And Err.Number <> 3024 Then
            ls_msg = " BillQuick eTools can not open your data file..." & vbLf
            ls_msg = ls_msg & " File Name: " & filetocheck & vbLf
            ls_msg = ls_msg & " Error reported by Data Engine is:" & vbLf
            ls_msg = ls_msg & ErrorToString(Err.Number) & vbLf
            MsgBox(ls_msg, MsgBoxStyle.Exclamation, "WARNING")
            Resume l_exit
        End If

' Resume Next here covers a reader that was never created, when the error came before the query.
l_exit:
        On Error Resume Next
        If Not lrs_bqDBVer.IsClosed Then
            lrs_bqDBVer.Close()
        End If
    End Function
    ''' <summary>
    ''' Records or removes rows in BQUsers for the current product code (gs_ProdCode). The LOGON,
    ''' LOGOFF and RESET actions are matched without regard to case. It returns True (-1) on
    ''' success. It returns 0 for an empty EmpID, for a refused logon or when the action matched
    ''' none of the three.
    ''' </summary>
    Function gf_UserLog(ByVal EmpID As String, ByVal fAction As String) As Integer
        Dim Li_Num As Integer
        Try
            Dim ls_msg As String
            Dim ls_SQL As String
            Dim nUsers As Integer
            Dim oDataSet As DataSet
            Dim rowX As DataRow
            Dim mAdapter As OleDbDataAdapter
            Dim mCmdBuilder As OleDbCommandBuilder
            Dim lo_command As OleDbCommand
            Dim lo_sqlcommand As OleDbCommand
            Dim lo_sqlreader As OleDbDataReader
            Dim lo_sqlreader1 As OleDbDataReader
            Dim ls_Comp As String
            Try
                ' An empty or blank EmpID returns 0 before the connection is touched. The Finally
                ' below still runs gp_cnGlobal(False).
                If Trim(EmpID) = "" Then
                    gf_UserLog = False
                    Exit Function
                End If
                If cnGlobal.State = ConnectionState.Closed Then
                    cnGlobal.Open()
                End If
                Select Case fAction.ToUpper
                    Case "LOGON"
                        lo_sqlcommand = New OleDbCommand
                        lo_command = New OleDbCommand
                        ' The computer name is cleaned, and this machine's row for the product is
                        ' deleted before counting. An earlier session from the same machine
                        ' therefore does not count against the limit.
                        ls_Comp = SYSGetComputerName()
                        If ls_Comp <> "" Then
                            ls_Comp = gf_CleanString(ls_Comp)
                            '*** Check to see if local computer in BQUsers
                            '*** Delete it if exist
                            With lo_sqlcommand
                                .Connection = cnGlobal
                                .CommandType = CommandType.Text
                                .CommandText = "DELETE FROM BQUsers WHERE (BQUsers.Misc1=?) AND (BQUsers.Misc2=?);"
                                .Parameters.AddWithValue("?", gs_ProdCode & "")
                                .Parameters.AddWithValue("?", ls_Comp & "")
                                lo_sqlreader = .ExecuteReader
                            End With
                            lo_sqlreader.Close()
                            lo_sqlcommand.Dispose()
                        End If
                        '*** GET the Number of Users from BQUsers
                        ls_SQL = "SELECT BQUsers.* FROM BQUsers WHERE Misc1 = ?;"
                        With lo_command
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            .CommandText = ls_SQL
                            .Parameters.AddWithValue("?", gs_ProdCode & "")
                            lo_sqlreader1 = .ExecuteReader
                        End With
                        While lo_sqlreader1.Read
                            Li_Num += 1
                        End While
                        lo_sqlreader1.Close()
                        lo_command.Dispose()
                        ' When the rows already reach the paid count, the logon is refused with a
                        ' message and no row is added. For example, 5 paid and 5 rows means
                        ' refused, while 4 rows lets the logon through.
                        If Li_Num > 0 Then
                            nUsers = Li_Num
                            If nUsers >= gvi_NumOfPaidUsers Then
                                ls_msg = " Number of purchased licenses = " & gvi_NumOfPaidUsers & vbLf
                                ls_msg = ls_msg & " Number of users currently logged = " & nUsers & vbLf
                                ls_msg = ls_msg & " If you like to purchase additional licenses, please call " & vbLf
                                ls_msg = ls_msg & " BRINOMEX Software at 555-0100.  " & vbLf
                                MsgBox(ls_msg, MsgBoxStyle.Exclamation, "Maximum licenses in use")
                                Exit Function
                            End If
                        End If
                        ' The command builder generates the INSERT for the adapter. The new row
                        ' gets a fresh GUID, the upper-cased employee id, the current time, the
                        ' product code and the machine name.
                        mAdapter = New OleDbDataAdapter
                        oDataSet = New DataSet
                        ls_SQL = "SELECT BQUsers.* FROM BQUsers"
                        mAdapter = New OleDbDataAdapter(ls_SQL, cnGlobal)
                        mCmdBuilder = New OleDb.OleDbCommandBuilder(mAdapter)
                        mAdapter.Fill(oDataSet, "BQUser")
                        rowX = oDataSet.Tables("BQUser").NewRow
                        rowX.Item("UserID") = System.Guid.NewGuid
                        rowX.Item("EmployeeID") = EmpID.ToUpper
                        rowX.Item("LoginTime") = Now
                        rowX.Item("Misc1") = gs_ProdCode
                        If ls_Comp <> "" Then
                            rowX.Item("Misc2") = ls_Comp
                        End If
                        oDataSet.Tables("BQUser").Rows.Add(rowX)
                        If oDataSet.HasChanges(DataRowState.Modified) Or _
                           oDataSet.HasChanges(DataRowState.Added) Then
                            mAdapter.Update(oDataSet.Tables("BQUser"))
                        End If
                        rowX = Nothing
                        mAdapter.Dispose()
                        oDataSet.Dispose()
                        mCmdBuilder.Dispose()
                        mCmdBuilder = Nothing
                        gf_UserLog = True
                    ' LOGOFF deletes only this employee's rows for the current product. RESET
                    ' deletes every row for the product.
                    Case "LOGOFF"
                        lo_sqlcommand = New OleDbCommand
                        ls_SQL = "DELETE FROM BQUsers WHERE (EmployeeID=?) "
                        ls_SQL = ls_SQL & "AND (Misc1 = ?);"
                        With lo_sqlcommand
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            .CommandText = ls_SQL
                            .Parameters.AddWithValue("?", EmpID.ToUpper)
                            .Parameters.AddWithValue("?", gs_ProdCode & "")
                            lo_sqlreader1 = .ExecuteReader
                        End With
                        gf_UserLog = True
                        lo_sqlcommand.Dispose()
                        lo_sqlreader1.Close()
                    Case "RESET"
                        lo_sqlcommand = New OleDbCommand
                        ls_SQL = "DELETE FROM BQUsers WHERE Misc1 = ?;"
                        With lo_sqlcommand
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            .CommandText = ls_SQL
                            .Parameters.AddWithValue("?", gs_ProdCode & "")
                            lo_sqlreader1 = .ExecuteReader
                        End With
                        gf_UserLog = True
                        lo_sqlcommand.Dispose()
                        lo_sqlreader1.Close()
                End Select
            Catch ex As Exception
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            End Try
        Finally
            ' Runs on every exit path and lowers the open count, closing cnGlobal when the count
            ' is 1 or less.
            Call gp_cnGlobal(False)
        End Try
    End Function
    Public Function SYSGetComputerName() As String
        Dim Li_Position As Integer
        Dim C_MessageString As String = Space(80)
        Dim Li_length As Integer = Len(C_MessageString)
        ' A null character is appended and everything from the first null on is cut off, so the
        ' result is exactly the machine name. The position is always found, so the empty branch is
        ' not reached.
        C_MessageString = Environment.MachineName & vbNullChar 'the name as GetComputerName (kernel32) leaves it in the buffer
        Li_Position = InStr(C_MessageString, vbNullChar)
        If Li_Position > 0 Then
            C_MessageString = Left(C_MessageString, Li_Position - 1)
        Else : C_MessageString = ""
        End If
        Return C_MessageString
    End Function
    '*** Function for obscuring the actual data buffer being sent out as an RTF
    Public Function gf_crypt(ByVal Action As String, ByVal Key As String, ByVal Src As String)
        ' A reversible obscuring scheme. Encoding writes a random start value as hex, then for
        ' each character adds the running value modulo 255, XORs it with the next key character in
        ' a repeating cycle, and appends the result as hex. That result becomes the next running
        ' value. Decoding reverses these steps pair by pair.
        Dim Tmp As String = ""
        Dim kchr As Short
        Dim kln As Short = Key.Length
        Dim arg As Short
        Dim i As Short, ch As Short, och As Short

        If Action = "E" Then
            Randomize()
            ' The start value is random, so encoding the same text twice gives different output.
            ' Both outputs still decode to the same text.
            arg = (Rnd() * 10000) Mod 255 + 1
            Tmp = Hex(arg)
            For i = 1 To Len(Src)

                '* Get the next plainchar And mix by adding a random number
                ch = (Asc(Mid(Src, i, 1)) + arg) Mod 255

                '* Cycle through the Key characters
                If kchr < kln Then
                    ' The key position runs from 1 to the key length and then wraps to 1. With an
                    ' 8-character key, the 9th character uses key character 1 again.
                    kchr = kchr + 1
                Else
                    kchr = 1
                End If

                '*  now exclusive or the KeyChar with the plainchar
                ch = ch Xor Asc(Mid(Key, kchr, 1))

                '* Add the cipherchar To the result as Hex digits
                Tmp = Tmp & Hex(ch)

                '* Set up "Next Key" for the xor cipher
                arg = ch
            Next i
        ElseIf Action = "D" Then
            ' The first two hex digits give the start value, and each following pair is one
            ' encoded character.
            arg = Val("&H" & Left(Src, 2))
            For i = 3 To Len(Src) Step 2
                ch = Val("&H" & Trim(Mid(Src, i, 2)))
                If kchr < kln Then
                    kchr = kchr + 1
                Else
                    kchr = 1
                End If
                och = ch Xor Asc(Mid(Key, kchr, 1))
                ' This undoes the Mod 255 wrap. For example, plain 200 with start 100 encodes as
                ' 45, and decoding 45 (which is 100 or less) gives 255+45-100 = 200. Without the
                ' wrap, 165 gives 165-100 = 65.
                If och <= arg Then
                    och = 255 + och - arg
                Else
                    och = och - arg
                End If
                Tmp = Tmp & Chr(och)
                ' The running value is the encoded byte, as it was when encoding, so the chain
                ' stays in step.
                arg = ch
            Next i
        End If
        gf_crypt = Tmp
    End Function
    ''' <summary>
    ''' Hex output is not zero-padded, so a value under 16 gives one digit and shifts the two-digit
    ''' pairs the decoder reads. The loop draws a new random start, up to 101 times, until decoding
    ''' gives back the input, and otherwise returns the last attempt.
    ''' </summary>
    Public Function DoEncrypt(ByVal StringPassed As String) As String
        ' Nothing is treated as "", so callers may pass an unset string.
        If StringPassed Is Nothing Then
            StringPassed = ""
        End If
        Dim i As Integer
        Dim str1 As String = ""
        Dim str2 As String = ""
        For i = 0 To 100
            str1 = gf_crypt("E", "BRINOMEX", StringPassed)
            str1 = str1.Replace(vbNullChar, "")
            str2 = gf_crypt("D", "BRINOMEX", str1)
            str2 = str2.Replace(vbNullChar, "")
            If str2 = StringPassed Then
                Return str1
            End If
        Next
        Return str1
    End Function
    ''' <summary>
    ''' Decodes the input, then checks the result by re-encoding it and decoding again. It returns
    ''' the decoded text as soon as that round trip matches, and otherwise returns the last decoded
    ''' text after 101 tries.
    ''' </summary>
    Public Function DoDecrypt(ByVal StringPassed As String) As String
        If StringPassed Is Nothing Then
            StringPassed = ""
        End If

        Dim i As Integer
        Dim str1 As String = "", str2 As String = ""

        For i = 0 To 100
            str2 = gf_crypt("D", "BRINOMEX", StringPassed)
            str2 = str2.Replace(vbNullChar, "")
            str1 = gf_crypt("E", "BRINOMEX", str2)
            str1 = str1.Replace(vbNullChar, "")
            If str2 = gf_crypt("D", "BRINOMEX", str1) Then
                Return str2
            End If
        Next
        Return str2

    End Function
    ''' <summary>
    ''' Tries to open a separate connection with ConnectString. It returns True when the open works,
    ''' and also on any error other than a bad Jet password, which is reported. On a bad password it
    ''' prompts, saves the retyped password and returns False, so CheckPassword tries again with the
    ''' rewritten ByRef ConnectString.
    ''' </summary>
    Private Function lf_MakeConnection(ByRef filetocheck As String, ByRef ConnectString As String) As Boolean
        Dim outvar As OleDbConnection = New OleDbConnection
        Dim msg As String
        Dim ls_EncryptPwd As String
        Dim solfilename As String
        Dim infile As IO.StreamWriter
        Try
            With outvar
                .ConnectionString = ConnectString
                .Open()
            End With
            outvar.Close()
            Return True
        Catch ex As Exception
            If ex.Message = "Not a valid password." Then
                ' The .PWD path is built from the data file name by replacing its last three
                ' characters.
                solfilename = Left(filetocheck, Len(filetocheck) - 3) & "PWD"
                ' The splash drops TopMost while the prompt is open, so the prompt is not hidden,
                ' and TopMost is restored afterwards.
                objSplash.TopMost = False
                Dim frmPwd As New frmPrompt
                frmPwd.TopMost = True
                frmPwd.Text = "Invalid Password!"
                frmPwd.Label1.Text = "Please retype your database password:"
                frmPwd.ShowDialog()
                msg = frmPwd.TextBox1.Text.Trim()
                objSplash.TopMost = True
                ls_EncryptPwd = Trim(msg)
                ls_EncryptPwd = DoEncrypt(ls_EncryptPwd)
                ' If encryption gives "", the function returns False without changing
                ' ConnectString, so the loop prompts again.
                If ls_EncryptPwd = "" Then
                    Exit Function
                End If
                infile = New IO.StreamWriter(solfilename, False, System.Text.Encoding.Default)
                infile.WriteLine(ls_EncryptPwd)
                infile.Close()
                Call gf_SaveRegSetting(gs_BQKey, "GENERAL", "PWD", ls_EncryptPwd)
                ' The new connect string carries the typed password in plain form and points at
                ' gs_TempDBDir, not at filetocheck.
                ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_TempDBDir & ";Jet OLEDB:Database Password=" & msg
            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
                Return True
            End If
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Loops with no limit until lf_MakeConnection returns True. Because the arguments are ByRef,
    ''' the caller's connect string ends up with the password that worked.
    ''' </summary>
    Public Function CheckPassword(ByRef filetocheck As String, ByRef ConnectString As String)
        Dim blnPassOK As Boolean = False
        Do While blnPassOK = False
            blnPassOK = lf_MakeConnection(filetocheck, ConnectString)
        Loop
    End Function
    ''' <summary>
    ''' Validates a typed license key against the company name. On success it records the key in
    ''' BQLicense, updating the row for the product code or inserting one, and reports the result in
    ''' a message box.
    ''' </summary>
    Public Sub gf_ValidateLicKey(ByVal pobjStrLicensekey As String)
        Dim lcmd_pwdCmd As OleDbCommand
        Dim ls_LicKey As String
        Dim objValue As Object
        Dim lrs_bqInfo As OleDbDataReader
        ls_LicKey = Trim(pobjStrLicensekey)
        If ls_LicKey = "" Then
            MessageBox.Show("Please enter the valid License Key!", "eTools Licensing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim ls_sql As String = "SELECT CoName FROM Company;"
        lcmd_pwdCmd = New OleDbCommand(ls_sql, cnGlobal)
        objValue = lcmd_pwdCmd.ExecuteScalar
        ' ExecuteScalar gives Nothing when Company has no rows, so the reader only runs when a row
        ' exists. The last CoName read wins.
        If objValue IsNot Nothing Or IsDBNull(objValue) = True Then
            Try
                lrs_bqInfo = lcmd_pwdCmd.ExecuteReader()
                While lrs_bqInfo.Read
                    gs_CoName = lrs_bqInfo.Item("CoName") & ""
                End While
            Catch ex As Exception
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
                gs_CoName = ""
            Finally
                If lrs_bqInfo.IsClosed = False Then
                    lrs_bqInfo.Close()
                    lrs_bqInfo = Nothing
                End If
            End Try
        Else
            MessageBox.Show("Company Name is blank! Can not validate license key", "eTools Licensing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' A valid key also sets gi_ForceLogin when employees exceed paid users, matching the check
        ' in main.
        If gf_ValidateLicenseKey(cnGlobal, gs_CoName, "ET08", "eTools", "2008V900", ls_LicKey) = True Then
            If gl_NumofEmp > gvi_NumOfPaidUsers Then
                gi_ForceLogin = True
            End If

            Dim ls_sql1 As String
            Dim Rowcount As Long = 0
            Dim ls_Temp1 As String
            ls_Temp1 = gs_ProdCode
            ls_sql1 = "SELECT Count(ProductCode) FROM BQLicense WHERE ProductCode = ?;"
            lcmd_pwdCmd = New OleDbCommand(ls_sql1, cnGlobal)
            lcmd_pwdCmd.Parameters.AddWithValue("?", ls_Temp1 & "")
            Rowcount = lcmd_pwdCmd.ExecuteScalar
            ' Cancel and Parameters.Clear let the same command object be reused for the write with
            ' fresh positional parameters.
            lcmd_pwdCmd.Cancel()
            lcmd_pwdCmd.Parameters.Clear()
            ' An existing row for the product gets its key updated. Otherwise a new row is
            ' inserted with the paid user count and the current time.
            If Rowcount > 0 Then
                ls_sql = "UPDATE BQLicense SET LicKey = ?  WHERE ProductCode= ?;"
                lcmd_pwdCmd.Parameters.AddWithValue("?", gs_Lickey & "")
                lcmd_pwdCmd.Parameters.AddWithValue("?", gs_ProdCode & "")
            Else
                ' Jet needs a date literal between # signs, while other databases get it in
                ' quotes.
                If gs_DatabaseType = "JET" Then
                    ls_sql = "INSERT INTO BQlicense(ProductCode,lickey,NumofUsers,LastUpdated) VALUES(? ,?," & _
                            gvi_NumOfPaidUsers & ",#" & Now & "#);"
                Else
                    ls_sql = "INSERT INTO BQlicense(ProductCode,lickey,NumofUsers,LastUpdated) VALUES(? ,?," & _
                            gvi_NumOfPaidUsers & ",'" & Now & "');"
                End If
                lcmd_pwdCmd.Parameters.AddWithValue("?", gs_ProdCode & "")
                lcmd_pwdCmd.Parameters.AddWithValue("?", gs_Lickey & "")
            End If
            ' The ? markers are filled in the order the parameters were added: key then product
            ' for the UPDATE, and product then key for the INSERT.
            lcmd_pwdCmd.CommandText = ls_sql
            lcmd_pwdCmd.ExecuteNonQuery()
            lcmd_pwdCmd = Nothing
            MessageBox.Show("License key validated successfully!", "eTools Licensing", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("License key is Invalid!", "eTools Licensing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Fills pobjList1 with the current WebUsers ids for the product prefix, and pobjList2 with
    ''' active employees who are not already in pobjList1. pobjList1 is cut down to the paid user
    ''' count. Returns -1 on success, -2 when pobjList1 ends empty, and 0 on error.
    ''' </summary>
    Public Function gf_CheckWebUserTable(ByRef pobjList1 As ListBox, ByRef pobjList2 As ListBox) As Short
        Dim lcmd_bqCommand As OleDbCommand
        Dim lrs_bqReader As OleDbDataReader
        Dim Li_index As Short
        Dim Ls_ActiveId As String
        Dim Ls_UserId As String
        Dim Li_UserCount As Integer
        Dim Li_Position As Short

        'Defaults
        gf_CheckWebUserTable = 0
        ' The id list is keyed by the first four characters of gs_ProdCode, which must be at least
        ' four characters long.
        Ls_UserId = "SELECT * FROM WebUsers WHERE Left(Misc1,4) = ?;"

        If cnGlobal.State = ConnectionState.Closed Then
            cnGlobal.Open()
        End If
        'Check active user tables
        lcmd_bqCommand = New OleDbCommand(Ls_UserId, cnGlobal)
        lcmd_bqCommand.Parameters.AddWithValue("?", gs_ProdCode.Substring(0, 4))
        Dim lb_WebTable As Boolean = False

        Try
            ' The query is first run as a probe. Only on the specific OleDb error code checked
            ' below is WebUsers created with its three columns. pobjList1 is then left unfilled,
            ' since a new table has no rows.
            lcmd_bqCommand.ExecuteNonQuery()
        Catch ex As OleDb.OleDbException
            If ex.ErrorCode = &H80040E37 Then
                Ls_UserId = "CREATE TABLE WebUsers ("
                Ls_UserId += " EmployeeID VARCHAR(15) NOT NULL,"
                Ls_UserId += " Misc1 VARCHAR(50) NULL,"
                Ls_UserId += " Misc2 VARCHAR(50) NULL"
                Ls_UserId += " );"
                lcmd_bqCommand.Parameters.Clear()
                lcmd_bqCommand.CommandText = Ls_UserId
                lcmd_bqCommand.ExecuteNonQuery()
                lb_WebTable = True
            End If
        End Try
        If lb_WebTable = False Then
            Try
                pobjList1.Items.Clear()
                lrs_bqReader = lcmd_bqCommand.ExecuteReader(CommandBehavior.Default)
                While lrs_bqReader.Read

                    pobjList1.Items.Add(lrs_bqReader("EmployeeID"))
                End While
                If Not lrs_bqReader Is Nothing Then
                    If Not lrs_bqReader.IsClosed Then lrs_bqReader.Close()
                    lrs_bqReader = Nothing
                End If
            Catch ex As Exception
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            End Try
        End If
        'Populate the active user list
        Dim lobj_possible As Object
        Try
            pobjList2.Items.Clear()
            lcmd_bqCommand.Parameters.Clear()
            lcmd_bqCommand.CommandText = "SELECT Employee.EmployeeID FROM Employee WHERE (Status='Active' or Status is null)  ORDER BY EmployeeID;"

            ' The probe returns Nothing when no employee is active. An employee with a null Status
            ' counts as active.
            lobj_possible = lcmd_bqCommand.ExecuteScalar
            If lobj_possible IsNot Nothing Or IsDBNull(lobj_possible) = True Then
                lrs_bqReader = lcmd_bqCommand.ExecuteReader(CommandBehavior.Default)
                While lrs_bqReader.Read
                    pobjList2.Items.Add(lrs_bqReader("EmployeeID"))
                End While
                If pobjList2.Items.Count > 0 Then
                    pobjList2.SetSelected(0, True)
                End If
            End If
            If Not lrs_bqReader Is Nothing Then
                If Not lrs_bqReader.IsClosed() Then lrs_bqReader.Close()
                lrs_bqReader = Nothing
            End If
            lcmd_bqCommand.Dispose()
            'Compare and make sure the user list is complete
            For Li_index = 0 To pobjList1.Items.Count - 1
                Ls_ActiveId = pobjList1.Items.Item(Li_index)
                Li_UserCount = pobjList2.Items.Count
                For Li_Position = 0 To Li_UserCount - 1
                    If Li_Position = Li_UserCount Then Exit For
                    If CStr(pobjList2.Items.Item(Li_Position)) = Ls_ActiveId Then
                        pobjList2.Items.RemoveAt(Li_Position)
                        Li_UserCount = Li_UserCount - 1
                    End If
                Next Li_Position
            Next Li_index
            ' Extra users are moved from the end of pobjList1 to pobjList2. For example, with 3
            ' paid users and 5 listed, the last two go back to pobjList2.
            Do While pobjList1.Items.Count > gvi_NumOfPaidUsers
                pobjList2.Items.Add(CStr(pobjList1.Items.Item(pobjList1.Items.Count - 1)))
                pobjList1.Items.RemoveAt(pobjList1.Items.Count - 1)
            Loop
            gf_CheckWebUserTable = -1
            If pobjList1.Items.Count = 0 Then gf_CheckWebUserTable = -2
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try

    End Function
    ''' <summary>
    ''' Registration needs a company name and a passing license check. Only then is the key passed
    ''' to gf_ValidateAndSaveRegKey, and each outcome is shown in a message box.
    ''' </summary>
    Public Sub gp_ValidateRegistration(ByVal InputKey As String)

        Try
            If gs_CoName <> "" Then
                If gf_CheckLicensing(cnGlobal, gs_CoName, "ET08", "eTools", "2008V900") = True Then

                    Dim ls_RegKey As String = InputKey.Trim
                    If gf_ValidateAndSaveRegKey(ls_RegKey, gs_CoName, gs_ProdCode, gs_ProdAppendChars) = True Then
                        MessageBox.Show("Registered Succesfully!", "eTools Registration", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Else
                        MessageBox.Show("Registration failed!", "eTools Registration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                Else
                    MessageBox.Show("Licensing cannot be validated! To Register product needs to be licensed.", "eTools Registration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox.Show("You must first enter Company Information in BillQuick.", "eTools Registration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try

    End Sub
    ''' <summary>
    ''' Reads the update description from the update folder or the web and compares its version with
    ''' this executable's. A newer version shows the update notice when MessageOnly is True.
    ''' Otherwise it copies or downloads the updater and sets RunUpdate for main.
    ''' </summary>
    Public Sub gp_GetUpdates(Optional ByVal MessageOnly As Boolean = False)
        ' Resume Next lets a missing file, a failed download or too few lines skip ahead silently
        ' instead of raising errors.
        On Error Resume Next
        Dim ls_VerThis As String
        Dim ParseArray() As String
        Dim ls_Patch As String
        Dim ls_LegalMessage As String
        Dim ls_ShowDate As String
        Dim ls_DownloadText As String
        Dim ls_ChangeLog As String
        Dim ls_PatchWeb As String
        Dim ls_EnhanceMsg As String
        Dim ls_BugFixMsg As String
        Dim ls_LatestVerFeatures As String
        Dim ls_VerMajor As String
        Dim ls_VerMinor As String
        Dim ls_PatchWebDesc As String
        Dim ls_PatchWebMinor As String
        Dim ls_PatchWebMajor As String
        Dim ls_PatchThis As String
        Dim ls_AutoUpdate As String = ""
        Dim ls_CurrentPatch As String
        Dim lUpdateXML As String = ""
        Dim lb_AutoUpdate As Boolean = False
        Dim l_zNumBytes As Long
        ' When the update folder holds the updater, the description is read from the folder. When
        ' it does not, the web copy is fetched and saved into the folder. With no folder set, the
        ' web copy is used directly.
        If gs_AutoUpdateFolder <> "" Then
            lb_AutoUpdate = File.Exists(gs_AutoUpdateFolder + "\eToolsUpdate.exe")
            If lb_AutoUpdate = True Then
                Dim sr As New System.IO.StreamReader(gs_AutoUpdateFolder + "\eTools2008Updates.txt")
                lUpdateXML = sr.ReadToEnd()
                sr.Close()
                lb_AutoUpdate = True
            Else
                lUpdateXML = gf_GetWebDoc("http://updates.example/UserService/eTools2008Updates.txt", False, "", 0, "", "", "", False)
                Dim sw As New System.IO.StreamWriter(gs_AutoUpdateFolder + "\eTools2008Updates.txt")
                sw.Write(lUpdateXML)
                sw.Close()
            End If
        Else
            lUpdateXML = gf_GetWebDoc("http://updates.example/UserService/eTools2008Updates.txt", False, "", 0, "", "", "", False)
            lb_AutoUpdate = False
        End If

GetNextUpdate:
        ' LF characters are removed before splitting. Values are then read only from the odd
        ' positions 1 through 23, and the entries in between are skipped.
        lUpdateXML = lUpdateXML.Replace(vbLf, "")
        ParseArray = lUpdateXML.Split(vbCrLf)
        If UBound(ParseArray) > 0 Then
            ls_VerMajor = ParseArray(1)
            ls_VerMinor = ParseArray(3)
            ls_Patch = ParseArray(5)
            ls_PatchWebDesc = ParseArray(7)
            ls_AutoUpdate = ParseArray(9)
            ls_PatchWebMajor = ParseArray(11)
            ls_PatchWebMinor = ParseArray(13)
            ls_LegalMessage = ParseArray(15)
            ls_PatchWeb = ParseArray(17)
            ls_LatestVerFeatures = ParseArray(19)
            ls_BugFixMsg = ParseArray(21)
            ls_EnhanceMsg = ParseArray(23)
        End If
        ls_VerThis = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMajorPart
        ls_PatchThis = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart
        ls_CurrentPatch = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileBuildPart
        ' Major, then minor, then build are compared in that order. For example, an offered 9.0.5
        ' against a running 9.0.3 counts as newer, while 9.0.5 against 9.1.0 does not.
        If CInt(ls_VerMajor) > CInt(ls_VerThis) Or (CInt(ls_VerMajor) = CInt(ls_VerThis) And (CInt(ls_VerMinor) > CInt(ls_PatchThis) Or (CInt(ls_VerMinor) = CInt(ls_PatchThis) And CInt(ls_Patch) > CInt(ls_CurrentPatch)))) Then
            ' An AutoUpdate value of "1" in the description skips both the notice and the
            ' download.
            If ls_AutoUpdate <> "1" Then
                lUpdateXML = ""
                If Not MessageOnly Then 'Used only for real update
                    If lb_AutoUpdate = True Then 'Downloaded from Network
                        ' A successful copy from the update folder into the startup folder sets
                        ' RunUpdate to "1". Return then skips the web download.
                        l_zNumBytes = CopyFile(gs_AutoUpdateFolder + "\eToolsUpdate.exe", System.Windows.Forms.Application.StartupPath + "\eToolsUpdate.exe", False)
                        If l_zNumBytes <> 0 Then
                            gf_SaveRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "1")
                            MessageBox.Show("Download from Network completed successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Return
                    End If
                    ' ShowProgress True makes gf_GetWebDoc save the downloaded updater and set
                    ' RunUpdate itself.
                    lUpdateXML = gf_GetWebDoc(ls_PatchWebDesc, False, "", 0, "", "", "", True)
                Else 'Open messageform to update eTools
                    ' The notice is built as RTF with both version strings and the three note
                    ' texts. frmUpdate runs in its own message loop, and its link keeps the patch
                    ' address in Tag.
                    ls_ShowDate = ls_VerMajor + "." + ls_VerMinor + "." + ls_Patch
                    ls_ChangeLog = ls_VerThis + "." + ls_PatchThis + "." + ls_CurrentPatch
                    ls_DownloadText = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Arial;}{\f1\fnil Arial;}}"
                    ls_DownloadText = ls_DownloadText & "\viewkind4\uc1\pard\b\fs24 There is a free eTools Update available. \b0\fs20 We recommend " & _
                                    "that you download it now. Updates are provided to you via Internet by BRINOMEX Software Inc., " & _
                                    "based on the most requested features and known problems.\par"
                    ls_DownloadText = ls_DownloadText & "\par"
                    ls_DownloadText = ls_DownloadText & "Your Current Version is\b\fs24  \fs20 " & ls_ChangeLog & "\par"
                    ls_DownloadText = ls_DownloadText & "\fs24 Upgrade Version available = " & ls_ShowDate & "\b0\i\f1\par"
                    ls_DownloadText = ls_DownloadText & "\b\i0\f0\par"
                    ls_DownloadText = ls_DownloadText & "\ul Whats New is this Version?\par"
                    ls_DownloadText = ls_DownloadText & "\ulnone\b0\fs20 " & ls_LatestVerFeatures & "\par"
                    ls_DownloadText = ls_DownloadText & "\par"
                    ls_DownloadText = ls_DownloadText & "\ulnone\b0\fs20 " & ls_BugFixMsg & "\par"
                    ls_DownloadText = ls_DownloadText & "\par"
                    ls_DownloadText = ls_DownloadText & "\ulnone\b0\fs20 " & ls_EnhanceMsg & "\par"
                    ls_DownloadText = ls_DownloadText & "\par"
                    ls_DownloadText = ls_DownloadText + "\b For detailed list of changes, click on the log file click below.\par"
                    ls_DownloadText = ls_DownloadText & "\par"
                    ls_DownloadText = ls_DownloadText & "}"

                    Dim frmUpdate As New frmUpdate
                    frmUpdate.txtMessage.Rtf = ls_DownloadText
                    frmUpdate.lblLink.Tag = ls_PatchWeb
                    Application.Run(frmUpdate)
                    frmUpdate.Close()
                End If
            End If
        Else
            ' When the folder copy was not newer, the web copy is fetched once and checked again.
            ' The flag is cleared, so this jump happens at most once.
            If lb_AutoUpdate = True Then
                lUpdateXML = gf_GetWebDoc("http://updates.example/UserService/eTools2008Updates.txt", False, "", 0, "", "", "", False)
                lb_AutoUpdate = False
                GoTo GetNextUpdate
            Else
                If Not MessageOnly Then
                    MessageBox.Show("You are using the latest version of eTools 2008.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends a GET request through an optional proxy with a 5-second timeout. With ShowProgress
    ''' False, it returns the body as UTF-8 text. With ShowProgress True, it saves the body as the
    ''' updater executable behind a progress form and returns "Done". Any failure is swallowed and
    ''' gives Nothing.
    ''' </summary>
    Public Function gf_GetWebDoc(ByVal URL As String, Optional ByVal UseProxy As Boolean = False, Optional ByVal ProxyAddress As String = "", Optional ByVal ProxyPort As Integer = 0, Optional ByVal UserName As String = "", Optional ByVal PassWord As String = "", Optional ByVal Domain As String = "", Optional ByVal ShowProgress As Boolean = False) As String
        Try
            Dim writeData(999) As Byte
            Dim BytesRead As Integer
            Dim myReq As System.Net.WebRequest = System.Net.HttpWebRequest.Create(URL)
            Dim myWebProxy As System.Net.WebProxy
            If UseProxy Then
                myWebProxy = New System.Net.WebProxy(ProxyAddress, ProxyPort)
                If Domain <> "" Then
                    myWebProxy.Credentials = New System.Net.NetworkCredential(UserName, PassWord, Domain)
                Else
                    myWebProxy.Credentials = New System.Net.NetworkCredential(UserName, PassWord)
                End If
                myReq.Proxy = myWebProxy
            End If

            myReq.Method = "GET"
            myReq.Timeout = 5000
            Dim myResp As System.Net.WebResponse = myReq.GetResponse()
            Dim retData As String
            If ShowProgress Then
                ' RunUpdate is reset to "0" before the download starts, so a cancelled or failed
                ' download never leaves it set.
                gf_SaveRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "0")
                Dim myStream As IO.Stream
                Dim myFile As IO.FileStream
                ' The file goes into the update folder when it exists, and into the application
                ' folder otherwise.
                If gs_AutoUpdateFolder <> "" Then
                    If IO.Directory.Exists(gs_AutoUpdateFolder) Then
                        myFile = New System.IO.FileStream(gs_AutoUpdateFolder + "\eToolsUpdate.exe", System.IO.FileMode.Create)
                    Else
                        myFile = New System.IO.FileStream(AppPath + "\eToolsUpdate.exe", System.IO.FileMode.Create)
                    End If
                Else
                    myFile = New System.IO.FileStream(AppPath + "\eToolsUpdate.exe", System.IO.FileMode.Create)
                End If
                myStream = myResp.GetResponseStream()

                Dim msgForm As New msgForm
                msgForm.cmdCancel.Visible = True
                msgForm.Text2.Text = "Downloading Update:"
                msgForm.Show()
                msgForm.BringToFront()
                msgForm.pbProg.Maximum = myResp.ContentLength

                gb_CancelPressed = False
                Dim BytesLeft As Long = 0
                Try
                ' The body is read in 1000-byte chunks until Read returns 0. The progress value is
                ' capped at ContentLength. DoEvents lets the Cancel button set gb_CancelPressed
                ' between chunks.
                Do
                    BytesRead = myStream.Read(writeData, 0, 1000)
                    myFile.Write(writeData, 0, BytesRead)
                    If msgForm.pbProg.Value + BytesRead <= msgForm.pbProg.Maximum Then
                        msgForm.pbProg.Value = msgForm.pbProg.Value + BytesRead
                    Else
                        msgForm.pbProg.Value = msgForm.pbProg.Maximum
                    End If

                    msgForm.txtProg.Text = "Downloading " & CInt(msgForm.pbProg.Value / 1024) & "kb of " & CInt(myResp.ContentLength / 1024) & "kb"
                    Application.DoEvents()
                    If gb_CancelPressed Then
                        gb_CancelPressed = False
                        ' Cancelling jumps past the RunUpdate flag and the success message, and
                        ' only closes the stream, the file and the form.
                        GoTo l_CloseDownload
                    End If
                Loop While BytesRead
                Catch
                    ' On a read or write failure, the handles and the form are closed and the
                    ' error is rethrown to the outer Catch, which returns Nothing.
                    myStream.Close()
                    myFile.Close()
                    myResp.Close()
                    msgForm.Close()
                    Throw
                End Try
                msgForm.pbProg.Value = msgForm.pbProg.Maximum
                ' With an update folder, the saved file is copied into the application folder and
                ' RunUpdate is set only when the copy reports non-zero. Without a folder, the file
                ' is already in place, so the flag is set directly.
                If gs_AutoUpdateFolder <> "" Then
                    If IO.File.Exists(gs_AutoUpdateFolder + "\eToolsUpdate.exe") Then
                        BytesLeft = CopyFile(gs_AutoUpdateFolder + "\eToolsUpdate.exe", AppPath + "\eToolsUpdate.exe", False)
                        If BytesLeft <> 0 Then
                            gf_SaveRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "1")
                        End If
                    End If
                Else
                    gf_SaveRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "1")
                End If
                MsgBox("Download completed successfully!", MsgBoxStyle.DefaultButton1 + MsgBoxStyle.Information, "Message")
l_CloseDownload:
                myStream.Close()
                myFile.Close()
                msgForm.Close()
                msgForm = Nothing
                retData = "Done"
            Else
                Dim myReader As New IO.StreamReader(myResp.GetResponseStream, System.Text.Encoding.UTF8)
                retData = myReader.ReadToEnd()
                myReader.Close()
            End If
            '*******************************
            gf_GetWebDoc = retData
        Catch
        End Try
    End Function
End Module
#End Region
