Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.sqlClient
Imports Microsoft.Win32
Partial Public Class FrmStartUp
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills cmbDatabaseName with the databases on the chosen server that hold a BQSTable table. It
    ''' returns at once when the server or user box is blank, even with Windows authentication
    ''' checked. Connection failures are then read from Err, because On Error Resume Next is active
    ''' from the connection step on.
    ''' </summary>
    Private Sub fp_populateDBNames()
        Dim iDBLoop As Short
        Dim sDBName As String
        Dim dt_Db, dtTablesInDb As DataTable
        Dim oCn As New OleDb.OleDbConnection

        Cursor.Current = Cursors.WaitCursor

        If Me.cmbServerName.Text.Trim = "" Then
            Exit Sub
        End If

        If Me.txtUserID.Text.Trim = "" Then
            Exit Sub
        End If

        'connect to the server and get db names
        On Error Resume Next

        With oCn


            ' A checked box builds an SSPI connection; otherwise the trimmed user ID and password
            ' go into the string. Initial Catalog takes whatever cmbDatabaseName holds, and that
            ' may be blank at this point.
            If Me.chkUseWinAuth.CheckState <> 0 Then

                oCn.ConnectionString = "Provider=SQLOLEDB;Data Source=" & _
                    cmbServerName.Text.Trim & ";Initial Catalog=" & _
                    cmbDatabaseName.Text.Trim & ";Integrated Security = SSPI;"
            Else

                oCn.ConnectionString = "Provider=SQLOLEDB;Data Source=" & _
                    cmbServerName.Text.Trim & ";Initial Catalog=" & _
                    cmbDatabaseName.Text.Trim & ";User ID=" & _
                    Me.txtUserID.Text.Trim() & ";Password=" & Me.txtpassword.Text.Trim & ";"


            End If


            .Open()

        End With
        ' Any nonzero Err.Number counts as failure. Error 5 is reported as a wrong password and
        ' any other number is shown with its description. The connection is then closed and the
        ' method returns with the list unchanged.
        If Err.Number Then
            Cursor.Current = Cursors.Default
            If Err.Number = 5 Then
                MessageBox.Show("Please enter the correct password.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MsgBox("Error Occurred:" & Err.Number & vbCrLf & Err.Description, MsgBoxStyle.Information, "Message")
            End If
            oCn.Close()
            oCn = Nothing
            Exit Sub
        End If

        'make sure that the SQL version is compatible else abort
        With oCn
            ' ServerVersion is compared as a string, so the leading characters decide:
            ' "07.00.0623" sorts before "08" and is refused, while "09.00.1399" passes.
            If .ServerVersion < "08" Then
                Cursor.Current = Cursors.Default
                MsgBox("BillQuick requires server version 8.0 or better", MsgBoxStyle.Information, "Message")
                oCn.Close()
                oCn = Nothing
                Exit Sub
            End If
        End With

        With oCn
            ' The Catalogs schema table has one row per database visible to this login, with the
            ' name in CATALOG_NAME.
            dt_Db = .GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Catalogs, New Object() {Nothing})

        End With

        Me.cmbDatabaseName.Items.Clear()
        For iDBLoop = 0 To dt_Db.Rows.Count - 1


            sDBName = dt_Db.Rows(iDBLoop).Item("CATALOG_NAME").ToString
            sDBName = sDBName.ToUpper

            ' Names are upper-cased only for these comparisons. A name ending in ARK, or one of
            ' the listed system and sample databases, falls into an empty branch and is skipped;
            ' any other name is tested for BQSTable.
            If sDBName.Substring(sDBName.Length - 3) = "ARK" Then


            ElseIf sDBName = "MASTER" Then

            ElseIf sDBName = "MSDB" Then

            ElseIf sDBName = "MODEL" Then

            ElseIf sDBName = "PUBS" Then

            ElseIf sDBName = "NORTHWIND" Then

            Else


                With oCn

                    ' The restrictions are catalog, schema, table name and table type, so this
                    ' asks for a table called BQSTable inside that database in any schema.
                    dtTablesInDb = .GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, _
                                             New Object() {sDBName, Nothing, "BQSTable", Nothing})

                End With

                If dtTablesInDb.Rows.Count > 0 Then
                    ' The name is read again from the row, so the list keeps the server's own
                    ' casing rather than the upper-cased copy.
                    cmbDatabaseName.Items.Add(dt_Db.Rows(iDBLoop).Item("CATALOG_NAME").ToString)
                End If
                dtTablesInDb = Nothing


            End If

        Next

        dt_Db = Nothing
        oCn.Close()
        oCn = Nothing
        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Loads company data through gp_GetCompanyInfo and shows the licence key it leaves in
    ''' gs_Lickey; an empty key leaves the box as it was.
    ''' </summary>
    Private Sub fp_GetCompanyInfo()

        gp_GetCompanyInfo()

        If Not gs_Lickey = "" Then
            TxtLicenceKey.Text = gs_Lickey
        End If

    End Sub
    ''' <summary>
    ''' Returns True, and records server, database, user and password in the form's fields, only
    ''' when the server accepts the login and the chosen database reports version 9.00. A failed
    ''' server check exits without assigning, so the result is the Boolean default, False.
    ''' </summary>
    Private Function fp_openExistingSQLFile() As Boolean
        'check to see if database is already converted
        'is valid DB and its version is correct...redirect accordingly.

        If ff_ValidateConnectivity() = False Then
            Exit Function
        End If

        If isValidDB() Then
            Me._success = True
            Me._serverName = cmbServerName.Text.Trim
            Me._dataFileName = cmbDatabaseName.Text.Trim
            Me._userName = txtUserID.Text.Trim
            Me._passwd = txtpassword.Text.Trim

            Return True
        End If

        Return False

    End Function
    ''' <summary>
    ''' Opens the chosen database with the form's current login and reads Miscellaneous.VersionNum.
    ''' Any exception, such as a refused login or a missing Miscellaneous table, returns False with
    ''' no message; only a version other than "9.00" is reported to the user.
    ''' </summary>
    Private Function isValidDB() As Boolean
        Dim cn As OleDb.OleDbConnection
        Dim connstring As String
        Dim sDBName As String
        Dim sVersion As String
        Dim myCmd As OleDb.OleDbCommand

        If Me.chkUseWinAuth.CheckState <> 0 Then

            connstring = "Provider=SQLOLEDB;Data Source=" & _
                Me.cmbServerName.Text.Trim & ";Initial Catalog=" & _
                Me.cmbDatabaseName.Text.Trim & ";Integrated Security = SSPI;"

        Else


        connstring = "Provider=SQLOLEDB;Data Source=" & _
            Me.cmbServerName.Text.Trim & ";Initial Catalog=" & _
        Me.cmbDatabaseName.Text.Trim & ";User ID=" & _
            Me.txtUserID.Text.Trim() & ";Password=" & Me.txtpassword.Text.Trim & ";"


        End If

        sDBName = Me.cmbDatabaseName.Text.Trim

        'Test connection to database and that database is v9.0
        Try
            cn = New OleDb.OleDbConnection(connstring)
            cn.Open()


            myCmd = New OleDb.OleDbCommand("SELECT Miscellaneous.VersionNum From Miscellaneous", cn)
            ' ExecuteScalar gives the first column of the first row, and any further rows are
            ' ignored.
            sVersion = CStr(myCmd.ExecuteScalar)
            myCmd.Dispose()

            ' The connection is closed before the version test, so both the True and the False
            ' return leave nothing open.
            cn.Close()
            cn = Nothing

            'Check if v9.0 data file
            If sVersion <> "9.00" Then
                MessageBox.Show("Database indicates version number: " & sVersion.Trim & vbCrLf & _
                                "You need to convert your Database file to Ver 9.0 Please contact your Software vendor.", _
                                "Incorrect Version", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' cn stays Nothing when the constructor itself throws, hence the IsNot Nothing test
            ' before its state is read.
            If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then
                cn.Close()
                cn = Nothing
            End If
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Checks only that the server accepts the login. Initial Catalog is left empty, so no database
    ''' is needed. Failures are shown with Err.Number and description, and a version string sorting
    ''' below "08" is refused, the same test fp_populateDBNames applies.
    ''' </summary>
    Private Function ff_ValidateConnectivity() As Boolean
        Dim oCn As New OleDb.OleDbConnection

        ' check again
        On Error Resume Next

        With oCn
            If Me.chkUseWinAuth.Checked Then

                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & _
                    cmbServerName.Text.Trim & ";Initial Catalog=" & _
                    ";Integrated Security = SSPI;"

            Else

                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & _
                    cmbServerName.Text.Trim & ";Initial Catalog=" & _
                    ";User ID=" & _
                     txtUserID.Text.Trim() & ";Password=" & txtpassword.Text.Trim & ";"


            End If

            .Open()

        End With

        If Err.Number Then
            Cursor.Current = Cursors.Default
            MsgBox("Error Occurred:" & Err.Number & vbCrLf & Err.Description, MsgBoxStyle.Information, "Message")
            oCn.Close()
            oCn = Nothing
            Return False
        End If

        With oCn
            If .ServerVersion < "08" Then
                Cursor.Current = Cursors.Default
                MsgBox("BillQuick requires SQL Server version 8.0 or better", MsgBoxStyle.Information, "Message")
                oCn.Close()
                oCn = Nothing
                Return False
            End If
        End With
        oCn.Close()
        oCn = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Builds the wizard's pending settings (ls_ConnectString, ls_Provider, ls_DBDir, ls_DBName)
    ''' for the provider in ls_DataProvider, then checks the data's version and sets lb_fileOK. A
    ''' blank required entry sets li_askforDatafile to -1 and clears ls_DBDir instead.
    ''' btnFinish_Click later copies these values into the gs_ and gb_ globals.
    ''' </summary>
    Private Sub gp_GetDBInfost()

        Dim ll_Ret, iret As Short
        Dim Db_password As String

        ls_DBName = "" : ls_DBDir = "" : ls_ConnectString = ""


        gl_ConnectTimeout = 15 'Connection Timeout in Seconds
        gl_ConnectMode = 3 'Connection Mode (read/write)

        ' The shared connection is closed and the open count reset, so the version check below
        ' opens it fresh with the new string.
        If cnGlobal.State = ConnectionState.Closed Then
            Num_of_open_Cn = 0
        Else
            cnGlobal.Close()
            Num_of_open_Cn = 0
        End If


        Select Case ls_DataProvider.ToUpper

            Case "SQL"
                ' Db_password holds the server name here, then the database name, and in the file
                ' branch the file path; the SQL version check below receives the database name
                ' from it.
                Db_password = cmbServerName.Text.Trim
                If Db_password = "" Then
                    MessageBox.Show("Server name is required!", "eTools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    li_askforDatafile = -1
                    ls_DBDir = ""
                    Exit Sub
                End If
                ' A blank database name returns without any message, unlike a blank server name.
                Db_password = cmbDatabaseName.Text.Trim
                If Db_password = "" Then
                    li_askforDatafile = -1
                    ls_DBDir = ""
                    Exit Sub
                End If

                '( Authentication Switches )
                If Me.chkUseWinAuth.Checked Then


                    ls_ConnectString = "Provider=SQLOLEDB;Data Source=" & _
                        Me.cmbServerName.Text.Trim & ";Initial Catalog=" & _
                        Db_password & ";Integrated Security = SSPI;"


                Else


                    ls_ConnectString = "Provider=SQLOLEDB;Data Source=" & _
                    Me.cmbServerName.Text.Trim & ";Initial Catalog=" & _
                    Db_password & ";User ID=" & _
                    Me.txtUserID.Text.Trim() & ";Password=" & Me.txtpassword.Text.Trim & ";"

                End If
                ls_DBDir = cmbServerName.Text.Trim & " :: " & (cmbDatabaseName.Text.Trim & "[SQL Server]")
                ls_Provider = "SQLOLEDB"


            ' For ORACLE only the provider is set; ls_ConnectString stays empty from the reset
            ' above.
            Case "ORACLE"
                ls_Provider = "MSDAORA"

            Case "ODBC"
                ls_ConnectString = "Provider=MSDASQL;DSN= gs_AppName;User ID=admin;Password=" & gs_DBPwd
                ls_Provider = "MSDASQL"

            Case Else
                ' Any provider other than SQL, ORACLE and ODBC is treated as a Jet data file named
                ' in txtBQFile.
                Db_password = Me.txtBQFile.Text.Trim
                ls_DBDir = Db_password
                If ls_DBDir = "" Then
                    GoTo NoDataFile
                End If


                ' Dir returns just the file name when the path exists and an empty string
                ' otherwise, and the next test turns the empty string into the missing-file
                ' message.
                ls_DBName = Dir(ls_DBDir, FileAttribute.Normal).Trim
                If ls_DBName.Trim = "" Then
                    MessageBox.Show("Unable to find the specified database file  " & ls_DBDir & "", "eTools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    GoTo NoDataFile ' db file not found
                End If

                If IsDBNull(ls_DBName) = False Then
                    ll_Ret = InStr(1, ls_DBName, VB.vbNullChar)
                    If ll_Ret > 0 Then
                        ls_DBName = VB.Left(ls_DBName, ll_Ret - 1)
                    End If
                End If

                ' For "C:\Data\bq.mdb", ls_DBName is "bq.mdb" and gs_directory is the first 14 - 6
                ' = 8 characters, "C:\Data\".
                gs_directory = VB.Left(ls_DBDir, ls_DBDir.Trim.Length - ls_DBName.Trim.Length)

                ' The last three characters of the file name are dropped and BQS appended, so
                ' bq.mdb gives "C:\Data\bq.BQS".
                gs_SettingsPath = gs_directory & VB.Left(ls_DBName.Trim, ls_DBName.Trim.Length - 3) & "BQS"
                gs_TempDBDir = Db_password
                gs_DBPwd = gf_GetPwd(gs_TempDBDir)
                ' ls_DataProvider is overwritten with the file path, so the version Select below
                ' takes its Case Else branch for this file.
                ls_DataProvider = Db_password.Trim


                gl_CursorLocation = 3 ' client-side cursor
                gl_ConnectTimeout = 15 ' in sec
                gl_ConnectMode = 3

                ls_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_TempDBDir & _
                                   ";Jet OLEDB:Database Password=" & gs_DBPwd

                ls_Provider = "Microsoft.Jet.OLEDB.4.0"

        End Select

        System.Windows.Forms.Application.DoEvents()

        ' Check the version for all databases
        Select Case ls_DataProvider.ToUpper
            Case "SQL"

                ' gf_checkversion3SQLst returns an Integer holding a Boolean, so True arrives as
                ' -1 and False as 0.
                iret = gf_checkversion3SQLst(Db_password)

                If iret = -1 Then ' database connected fine and matched the version
                    ls_checkSQL = False
                    lb_fileOK = True

                Else ' database connected but there is some version mismatch hence not ok to login
                    lb_fileOK = False

                    ' On a mismatch the wizard is sent back to the DBName tab and ls_checkSQL is
                    ' set to True.
                    Me.WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("DBName")

                    ls_checkSQL = True
                End If

            Case Else ' for other databases.

                ' Access files first go through CheckPassword with the path and connection string,
                ' then gf_checkversion2, which also signals a match with -1; any other result
                ' disables btnNext.
                CheckPassword(ls_DBDir, ls_ConnectString)

                'Check version for MSACCESS
                ll_Ret = gf_checkversion2(ls_DBDir, ls_ConnectString)
                If ll_Ret = -1 Then ' database connected fine and matched the version
                    lb_fileOK = True
                Else ' database connected but there is some version mismatch hence not ok to login
                    lb_fileOK = False

                    btnNext.Enabled = False

                End If

        End Select

        Exit Sub

' Reached by GoTo when the file path is blank or Dir cannot find the file; the SQL blank-field
' exits set the same two values directly.
NoDataFile:
        li_askforDatafile = -1
        ls_DBDir = ""

    End Sub

    ''' <summary>
    ''' Opens cnGlobal with ls_ConnectString and reads Miscellaneous.VersionNum. Versions 3.00 to
    ''' 9.00 return True, which as this Integer is -1; any other version shows a message and ends
    ''' the application. Errors go to the handler below, which may rebuild the connection string and
    ''' jump back to checkversion1. filetocheck appears only in error messages.
    ''' </summary>
    Public Function gf_checkversion3SQLst(ByRef filetocheck As String) As Integer

        Dim cmd As New OleDb.OleDbCommand
        Dim ole_rs As OleDb.OleDbDataReader
        Dim i As Short
        Dim ls_version As String
        Dim ls_errormsg As String
        Dim bLoadMSODBC As Boolean = True

        On Error GoTo checkversion3sql_Error

        ' Open Global Connection 
        gp_cnGlobal(bLoadMSODBC, ls_ConnectString)
checkversion1:

        'This has to check BQS versionnum
        With cmd
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandText = "SELECT Miscellaneous.VersionNum From Miscellaneous"
            ole_rs = .ExecuteReader 'ExecuteScalar
        End With


        ' Each row is read and the last VersionNum wins; with no rows ls_version stays Nothing.
        While ole_rs.Read
            ls_version = ole_rs.Item("versionNum")
        End While
        ole_rs.Close()
        ole_rs = Nothing

        cmd.Dispose()
        cmd = Nothing

        ' 5.00 has an empty branch, but leaving the If lands on versionmatched, so it is accepted
        ' just like the versions with a GoTo.
        If Trim(ls_version) = "3.00" Then
            GoTo versionmatched
        ElseIf Trim(ls_version) = "4.00" Then

            GoTo versionmatched
        ElseIf Trim(ls_version) = "5.00" Then

        ElseIf Trim(ls_version) = "6.00" Then
            GoTo versionmatched
        ElseIf ls_version.Trim = "7.00" Then
            GoTo versionmatched
        ElseIf ls_version.Trim = "8.00" Then
            GoTo versionmatched
        ElseIf ls_version.Trim = "9.00" Then
            GoTo versionmatched
        Else
            If Trim(ls_version) = "" Then
                ls_version = "Unknown"
            End If
            'SQL 
            gf_checkversion3SQLst = False
            ' End stops the whole application right after this message, so the False assigned
            ' above never reaches a caller.
            MessageBox.Show("Database indicates version number: " & ls_version.Trim & ". Please contact your Software vendor", "Unknown Version", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End

        End If

versionmatched:
        ' Database file version matched
        gf_checkversion3SQLst = True
        Exit Function

checkversion3sql_Error:

        ' After the error 5 message, control falls through to the later checks, and the general
        ' warning at the end can show a second message.
        If Err.Number = 5 Then
            MessageBox.Show("Login Fails.", "eTools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf Err.Number = -2147217843 Then
            ' i starts at 0 and is tested before it grows, so this error is retried four times (i
            ' becomes 1 to 4). The fifth occurrence shows the message and returns False.
            If i > 3 Then
                MessageBox.Show("Unable to open the database! Incorrect User ID or Password", "eTools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                gf_checkversion3SQLst = False
                Exit Function
            End If
            i = i + 1
            ' Resume 222 clears the error state and continues at the label 222, so a repeat of the
            ' error enters this handler again instead of stopping the method.
            Resume 222
222:
            ' The temporary connection is built from gs_ServerName and, for SQL logins,
            ' gs_InitialCatalog with a fixed login, not from the form's boxes.
            If Me.chkUseWinAuth.Checked Then
                ls_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=;Integrated Security = SSPI;"
            Else


                ls_ConnectString = "Provider=SQLOLEDB;Data Source=" & _
                    gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & _
                    ";User ID= BillQuickGuest ;Password=GUEST_PASSWORD_PLACEHOLDER"

            End If

            '(Temporary Connection)
            Dim cn1 As New OleDb.OleDbConnection(ls_ConnectString)

            cn1.Open()

            With cmd
                .Connection = cn1
                .CommandType = CommandType.Text
                .CommandText = "Select ParamValue from BQSTable where ParamName = 'BQDBPassword'"
                ole_rs = .ExecuteReader
            End With

            While ole_rs.Read

                ' The value is written to the SQLsaPwd registry entry as read, and the DoDecrypt
                ' result goes into the rebuilt connection string with gs_DBUserid. With Windows
                ' authentication the string is left unchanged.
                gs_DBPassword = ole_rs.Item("ParamValue") & ""
                gp_WritetoReg("\Software\BRINOMEX\" & gs_BQKey, "SQLsaPwd", gs_DBPassword)
                gs_DBPassword = DoDecrypt(gs_DBPassword)

                '( Authentication Switches )
                If Me.chkUseWinAuth.Checked Then
                Else

                    ls_ConnectString = "Provider=SQLOLEDB;Data Source=" & _
                        gs_ServerName & ";Initial Catalog=" & _
                        gs_InitialCatalog & ";User ID=" & gs_DBUserid & _
                        ";Password=" & gs_DBPassword

                End If

                ' Only the first row is used. The reader and the temporary connection are closed,
                ' cnGlobal is reopened with the new string, and the version read runs again from
                ' checkversion1.
                ole_rs.Close()
                cn1.Close()
                gp_cnGlobal(bLoadMSODBC, ls_ConnectString)
                GoTo checkversion1

            End While
            ' Reached only when BQSTable has no BQDBPassword row; the error checks below then
            ' decide which message appears.
            ole_rs.Close()
            ole_rs = Nothing
            cmd.Dispose()
            cmd = Nothing

            If cn1.State = ConnectionState.Open Then
                cn1.Close()
            End If

        End If

        gf_checkversion3SQLst = False

        ' Errors 3356 and -2147467259, and any number other than 3024, each show a warning and
        ' resume at checkversion3sql_Exit. -2147217865 returns False with no message and skips the
        ' exit cleanup.
        If Err.Number = 3356 Then
            ls_errormsg = " An error was detected while trying to open the data file." & vbLf
            ls_errormsg = ls_errormsg + " Seems like the data file is open Exclusively by another user" & vbLf
            ls_errormsg = ls_errormsg + " Error reported by Data Engine is:" & vbLf
            ls_errormsg = ls_errormsg + ErrorToString((Err.Number))
            MsgBox(ls_errormsg, 48, "WARNING")
            Resume checkversion3sql_Exit
        End If


        If Err.Number = -2147467259 Then ' 953 in v4.0   
            ls_errormsg = " BillQuick eTools can not locate your database on [" & gs_ServerName & "] SQL Server.." & vbLf
            ls_errormsg = ls_errormsg + " Database Name : " & filetocheck & vbLf
            MsgBox(ls_errormsg, 48, "WARNING")
            Resume checkversion3sql_Exit
        End If

        If Err.Number = -2147217865 Then
            gf_checkversion3SQLst = False
            Exit Function
        End If

        If Err.Number <> 3356 And Err.Number <> 3024 Then
            ls_errormsg = " BillQuick eTools can not open your database.." & vbLf
            ls_errormsg = ls_errormsg + " Database Name: " & filetocheck & vbLf
            ls_errormsg = ls_errormsg + " Error reported by Data Engine is:" & vbLf & " "
            ls_errormsg = ls_errormsg + ErrorToString(Err.Number) & vbLf
            MsgBox(ls_errormsg, 48, "WARNING")
            Resume checkversion3sql_Exit
        End If
checkversion3sql_Exit:
        On Error Resume Next


        ' On Error Resume Next lets this cleanup run even when ole_rs is Nothing or already
        ' closed; every path that reaches here returns False.
        If Not ole_rs.IsClosed Then
            ole_rs.Close()
        End If

        gf_checkversion3SQLst = False

    End Function

    Private Sub cmdAutoUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoUpdate.Click
        Try
            Dim fdBrowse As New FolderBrowserDialog

            ' Cancel leaves both the box and the registry as they were. A chosen folder is saved
            ' to UPDATE_FOLDER at once, and btnFinish_Click saves the box again.
            If fdBrowse.ShowDialog() <> DialogResult.OK Then Exit Sub
            txtAutoUpdatefolder.Text = fdBrowse.SelectedPath
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", txtAutoUpdatefolder.Text.Trim)
        Catch ex As Exception
        End Try
    End Sub


    '( Authentication Switches )
    Private Sub chkUseWinAuth_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseWinAuth.CheckedChanged
        'Enable Password and Userid if unchecked.
        If Me.chkUseWinAuth.Checked Then
            ' With Windows authentication the two boxes are disabled; the SSPI connection strings
            ' built in this class do not use them.
            Me.txtUserID.Enabled = False
            Me.txtpassword.Enabled = False
        Else
            Me.txtUserID.Enabled = True
            Me.txtpassword.Enabled = True
        End If

    End Sub
    Private Sub UltraTabControl1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles WzTabcontrol.KeyDown
        ' Marking the arrow keys handled keeps them from reaching the tab control, so they do not
        ' switch the wizard's tabs.
        If e.KeyCode = Keys.Right Or e.KeyCode = Keys.Left Then
            e.Handled = True
        End If
    End Sub
    Private Sub cmdPickDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPickDir.Click
        Dim o_FolderBrowser As New FolderBrowserDialog
        ' The dialog result is not checked, so the box takes SelectedPath whether or not the user
        ' confirmed.
        o_FolderBrowser.ShowDialog()
        Me.txtDirName.Text = o_FolderBrowser.SelectedPath
    End Sub

    Private Sub cmbDelivery_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDelivery.SelectedIndexChanged
        ' The text must match exactly. SendDataFile compares the saved DeliveryMethod,
        ' upper-cased, against "SPECIFIED PICKUP DIRECTORY" to decide whether to use the pickup
        ' folder.
        If Me.cmbDelivery.Text = "Specified Pickup Directory" Then
            txtDirName.Enabled = True
            Me.cmdPickDir.Enabled = True
        Else
            txtDirName.Enabled = False
            Me.cmdPickDir.Enabled = False
        End If
    End Sub

    Private Sub Label49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label49.Click

    End Sub
End Class
