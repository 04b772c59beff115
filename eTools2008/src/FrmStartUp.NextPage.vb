' Drives a multi-page setup wizard. Each click of Next reads the key of the current tab, checks or
' loads the settings for that page, and moves the tab control to the next page. Values come from
' registry settings through gf_GetfromReg and gf_GetRegSetting, read either from a fixed key or
' from the key held in gs_BQKey, and are pushed into the page's controls before the user sees
' them. The database page sets shared globals such as gs_DatabaseType and ls_DataProvider that
' later steps rely on, and the browse handler fills the file path that the database page checks.
' Pages run in this order: Welcome, BQDB, DBName, CoName, LicReg, SendData, then optionally
' SMTPSettings or DistDF, then ReceiveData, optionally AutoEmail, then AutoUpdate and Finish.
Option Strict Off
Option Explicit On

Partial Public Class FrmStartUp
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so Handles clauses can attach to it; the ReceiveData step sets its state
    ''' from the chkAutoUpdateLoc registry value.
    ''' </summary>
    Public WithEvents chkAutoUpdateLoc As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Works as the wizard's state machine: the Select Case on the current tab key decides both the
    ''' check run on the page being left and the page shown next. Every Exit Sub leaves the selected
    ''' tab unchanged, so a failed check keeps the user on the same page.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim ls_Configdata As String
        Dim ls_BQFile As String

        Dim sCurrentKey As String

        ' The Case labels below must match the tab keys used in Tabs(...) exactly; an unmatched
        ' key makes the click do nothing.
        sCurrentKey = Me.WzTabcontrol.SelectedTab.Key

        Select Case sCurrentKey
            Case "Welcome"
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("BQDB")
                btnPrevious.Enabled = True
                ChkBillDatabase.Focus()
                A.Visible = True
                ' Only an exact "SQL" returned for DataProvider under the fixed key pre-selects
                ' SQL; any other value, including an empty one, selects Access.
                If gf_GetfromReg("Software\BRINOMEX\BQ90", "DataProvider") = "SQL" Then
                    optOpenSQL.Checked = True
                    optOpenAccess.Checked = False
                Else
                    optOpenAccess.Checked = True
                    optOpenSQL.Checked = False
                End If
            Case "BQDB"
                ' With neither option checked the page stays put; the two flags are read next to
                ' choose the Access or SQL path.
                If optOpenAccess.Checked = False And optOpenSQL.Checked = False Then
                    MessageBox.Show("Please select an option to proceed", "eTools Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub
                End If
                If optOpenAccess.Checked = True Then
                    ' gs_DatabaseType and ls_DataProvider are set before the DBName page is shown,
                    ' so the DBName step and gp_GetDBInfost see the chosen engine.
                    gs_DatabaseType = "JET"
                    Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("DBName")
                    txtBQFile.Focus()
                    ls_DataProvider = "JET"
                    ' ChkBillDatabase picks the registry source. When it is checked, the Database
                    ' value is read from the fixed key. When unchecked, the value is read from the
                    ' key named by gs_BQKey, and the text box is overwritten only if that value is
                    ' non-empty, so a path already typed survives.
                    If ChkBillDatabase.Checked Then
                        txtBQFile.Text = gf_GetfromReg("Software\BRINOMEX\BQ90", "Database")
                    Else
                        ls_BQFile = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "Database")
                        If ls_BQFile <> "" Then
                            txtBQFile.Text = ls_BQFile
                        End If
                    End If
                    GrpAccess.Visible = True
                    GrpSQL.Visible = False
                ElseIf optOpenSQL.Checked = True Then
                    '20/06/07
                    Dim ls_strTmp As String
                    ' When gs_ProdFlavor is "BAS" the SQL path is refused with a message and the
                    ' wizard stays on BQDB, before any global is switched to SQL.
                    If gs_ProdFlavor = "BAS" Then
                        ls_strTmp = "eTools can not open SQL/MSDE database bacause," & vbCrLf
                        ls_strTmp = ls_strTmp & "you are not licensed to open a database on a SQL/MSDE Server. If" & vbCrLf
                        ls_strTmp = ls_strTmp & "you would like to upgrade your license to eTools Professional or" & vbCrLf
                        ls_strTmp = ls_strTmp & "Enterprise edition, please contact your software vendor or call 800-555-0199" & vbCrLf & vbCrLf
                        MsgBox(ls_strTmp, vbInformation, "Message")
                        Exit Sub
                    End If
                    gs_DatabaseType = "SQL"
                    Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("DBName")
                    cmbServerName.Focus()

                    ls_DataProvider = "SQL"
                    If ChkBillDatabase.Checked Then
                        ' Both branches clear Windows authentication and blank the password, so
                        ' credentials must be entered again. The trailing & "" turns a Nothing
                        ' return into an empty string.
                        Me.chkUseWinAuth.CheckState = CheckState.Unchecked
                        cmbServerName.Text = gf_GetfromReg("Software\BRINOMEX\BQ90", "DataSource") & ""
                        txtUserID.Text = gf_GetfromReg("Software\BRINOMEX\BQ90", "SQLsaID") & ""
                        txtpassword.Text = ""
                        cmbDatabaseName.Text = gf_GetfromReg("Software\BRINOMEX\BQ90", "InitialCatalog") & ""
                    Else
                        Me.chkUseWinAuth.CheckState = CheckState.Unchecked
                        cmbServerName.Text = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "DataSource") & ""
                        txtUserID.Text = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "SQLsaID") & ""
                        txtpassword.Text = ""
                        cmbDatabaseName.Text = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "InitialCatalog") & ""
                    End If
                    ' Only one of the two groups is visible afterwards; the DBName step uses
                    ' GrpSQL.Visible to decide whether to run the SQL connection checks.
                    GrpSQL.Visible = True
                    GrpAccess.Visible = False
                End If
                B.Visible = True
            Case "DBName"
                Cursor.Current = Cursors.WaitCursor
                ' gp_GetDBInfost runs first, and its outcome is read through shared flags. A value
                ' of -1 in li_askforDatafile blocks the step and is reset to 0, so the next
                ' attempt starts clean. A False lb_fileOK also keeps the user on this page.
                gp_GetDBInfost()
                If li_askforDatafile = -1 Then
                    li_askforDatafile = 0
                    MessageBox.Show("eTools cannot function until you select a valid database!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                '17/05/07 handle if select db is invalid
                If lb_fileOK = False Then Exit Sub
                ' On the SQL path the page stays open when ls_checkSQL is set, when the server
                ' name is blank, or when there is no user ID while Windows authentication is off.
                ' If fp_openExistingSQLFile returns False, Next is disabled; cmdbrowse_Click is
                ' one place that turns it back on.
                If GrpSQL.Visible = True Then
                    If li_askforDatafile = -1 Then
                        li_askforDatafile = 0
                    End If
                    '20/06/07
                    If ls_checkSQL = True Then
                        Exit Sub
                    End If
                    If cmbServerName.Text.Trim() = "" Then Exit Sub
                    If txtUserID.Text.Trim() = "" And chkUseWinAuth.CheckState = CheckState.Unchecked Then Exit Sub
                    Cursor.Current = Cursors.WaitCursor
                    If fp_openExistingSQLFile() = False Then
                        btnNext.Enabled = False
                        Exit Sub
                    End If
                    Cursor.Current = Cursors.Default
                End If

                '17/05/07 handle if select db is invalid
                If lb_fileOK = False Then
                    Exit Sub
                End If
                ' For Access, a blank path keeps the user on DBName with a prompt; for SQL, the
                ' checks above were the gate. gs_CoName is read right after fp_GetCompanyInfo runs
                ' and is later passed to the licence check.
                If optOpenAccess.Checked = True Then
                    If txtBQFile.Text.Trim() <> "" Then
                        Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("CoName")
                        fp_GetCompanyInfo()
                        '04/11/07 Change to Local CompanyName
                        txtCoName.Text = gs_CoName
                    Else
                        MessageBox.Show("Please select the database!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("CoName")
                    fp_GetCompanyInfo()
                    '04/11/07 Change to Local CompanyName
                    txtCoName.Text = gs_CoName
                End If
                C.Visible = True
                txtCoName.Focus()
                Cursor.Current = Cursors.Default
            Case "CoName"
                ' The licence check uses the open connection cnGlobal and gs_CoName. The stored
                ' key in gs_Lickey is shown only when the check returns True and the key is
                ' non-empty; otherwise the field is cleared for fresh entry. Because And does not
                ' short-circuit, gf_CheckLicensing is called in every case.
                If gf_CheckLicensing(cnGlobal, gs_CoName, "ET08", "eTools", "2008V900") = True And gs_Lickey <> "" Then
                    Me.TxtLicenceKey.Text = gs_Lickey
                Else
                    Me.TxtLicenceKey.Text = ""
                End If
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("LicReg")
                TxtLicenceKey.Focus()
                D.Visible = True
            Case "LicReg"
                '### Get the SMTP settings from the BQ registry if they exists ###
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("SendData")

                ' The SMTP server and port are copied only when the registry holds a non-empty
                ' value, so whatever the boxes already contain is kept otherwise.
                ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPServer", "")
                If ls_Configdata <> "" Then
                    txtSMTPServer.Text = ls_Configdata
                End If

                ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPPort", "")
                If ls_Configdata <> "" Then
                    txtSPort.Text = ls_Configdata
                End If
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("SendData")
                Ee.Visible = True
            Case "SendData"
                '### FOR POP SETTINGS ###
                ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPServer", "")
                If ls_Configdata <> "" Then
                    txtPOPServer.Text = ls_Configdata
                Else
                    txtPOPServer.Text = txtSMTPServer.Text & ""
                End If

                '####UserName
                ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPUserName", "")
                If ls_Configdata <> "" Then
                    txtUserName.Text = ls_Configdata
                End If
                '####UserPassword
                ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPUserPassword", "")
                If ls_Configdata <> "" Then
                    ' Stored passwords pass through DoDecrypt before display; an empty setting
                    ' leaves the box untouched.
                    txtUserPassword.Text = DoDecrypt(ls_Configdata)
                End If

                ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "EmailFrom", "")
                If ls_Configdata <> "" Then
                    TxtEmailFrom.Text = ls_Configdata
                End If
                ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPPort", "")
                If ls_Configdata <> "" Then
                    txtPort.Text = ls_Configdata
                End If
                ls_Configdata = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtDBEmailTo", "")
                If ls_Configdata <> "" Then
                    txtDBEmailTo.Text = ls_Configdata
                End If
                '### for SMTP setting
                GroupBox1.Enabled = True
                optmailyes.Enabled = True
                optmailno.Enabled = True
                Dim SmptAuth As String
                ' GotoAdvSettings decides the route. When it is checked, the SMTP details and
                ' tooltips are loaded and SMTPSettings opens. When unchecked, the wizard goes to
                ' DistDF or ReceiveData by the same rule the SMTPSettings case uses.
                If GotoAdvSettings.Checked Then
                    ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authenticate", "")
                    If ls_Configdata <> "" Then
                        ' Option Strict Off lets the stored string convert implicitly to Boolean;
                        ' a value that is neither "True"/"False" nor numeric throws
                        ' InvalidCastException here.
                        chkUseSMTPAuth.Checked = ls_Configdata
                    End If
                    ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "Authentication", "")
                    If ls_Configdata <> "" Then
                        cmbAuthenticate.Text = ls_Configdata
                    End If
                    ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "PickupDirectory", "")
                    If ls_Configdata <> "" Then
                        txtDirName.Text = ls_Configdata
                        ' The pickup directory box and button are enabled only when the delivery
                        ' combo already reads "Specified Pickup Directory"; in that case the path
                        ' is read again from the "ET90" section instead.
                        If cmbDelivery.Text.Trim() = "Specified Pickup Directory" Then
                            txtDirName.Enabled = True
                            cmdPickDir.Enabled = True
                            ls_Configdata = gf_GetRegSetting("ET90", "frmEmailSettings", "PickupDirectory", "")
                            txtDirName.Text = ls_Configdata
                        End If
                    End If

                    ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "DeliveryMethod", "")
                    If ls_Configdata <> "" Then
                        cmbDelivery.Text = ls_Configdata
                    End If
                    '###
                    ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserName", "")
                    If ls_Configdata <> "" Then
                        txtSMTPUserName.Text = ls_Configdata
                    End If
                    ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "UserPassword", "")
                    If ls_Configdata <> "" Then
                        txtSMTPPassword.Text = DoDecrypt(ls_Configdata)
                    End If
                    ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "SMTPPort", "")
                    If ls_Configdata <> "" Then
                        txtSMTPPort.Text = ls_Configdata
                    End If
                    ls_Configdata = gf_GetRegSetting(gs_BQKey, "frmEmailSettings", "POPPort", "")
                    If ls_Configdata <> "" Then
                        txtPopPort.Text = ls_Configdata
                    End If
                    SmptAuth = ""
                    ' Each line of the tooltip text is joined with vbLf so each option appears on
                    ' its own line.
                    SmptAuth = "Pickup (Uses your local SMTP Server)"
                    SmptAuth = SmptAuth & vbLf + "Port (Uses your local Outllook Default SMTP port settings)"
                    SmptAuth = SmptAuth & vbLf + "Exchange (Send the message using the Microsoft Exchange mail submission Uniform Resource Identifier (URI)) "
                    ToolTip1.SetToolTip(Me.cmbDelivery, SmptAuth)
                    SmptAuth = "Anonymous - Do not authenticate."
                    SmptAuth = SmptAuth & vbLf + "Basic - Use basic clear-text authentication. When using this option you have to provide the user name and password."
                    SmptAuth = SmptAuth & vbLf + "NTLM - The current process security context is used to authenticate with the service."
                    ToolTip1.SetToolTip(Me.cmbAuthenticate, SmptAuth)
                    Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("SMTPSettings")
                    chkUseSMTPAuth.Focus()
                Else
                    ' DistDF is offered only on the Access path with both a sender address and an
                    ' SMTP server filled in; every other case goes straight to ReceiveData. For
                    ' example, an SQL setup with full SMTP details still skips DistDF.
                    If optOpenAccess.Checked = True And txtSSendFrom.Text <> "" And txtSMTPServer.Text <> "" Then
                        Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("DistDF")
                        txtDBEmailTo.Focus()
                    Else
                        Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("ReceiveData")
                        txtPOPServer.Focus()
                    End If
                End If
                F.Visible = True
            Case "SMTPSettings"
                If optOpenAccess.Checked = True And txtSSendFrom.Text <> "" And txtSMTPServer.Text <> "" Then
                    Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("DistDF")
                    txtDBEmailTo.Focus()
                Else
                    Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("ReceiveData")
                    txtPOPServer.Focus()
                End If
                F.Visible = True
            Case "DistDF"
                If optmailyes.Checked = True Then
                    ' When the attach option is chosen, an empty recipient keeps the user on
                    ' DistDF; only emptiness is tested, not address format.
                    If txtDBEmailTo.Text = "" Then
                        MessageBox.Show("To send the data file as attachment please enter a valid email address.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtDBEmailTo.Focus()
                        Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("DistDF")
                        Exit Sub
                    End If
                End If
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("ReceiveData")
                txtPOPServer.Focus()
                F.Visible = True
            Case "ReceiveData"

                ' AutoEmail is reached only when the POP user name, the POP server and the from
                ' address are all filled. The stored download choices are loaded first, so the
                ' page opens with them. Otherwise the wizard skips to AutoUpdate.
                If txtUserName.Text <> "" And txtPOPServer.Text <> "" And TxtEmailFrom.Text <> "" Then
                    Dim downloadEmails As String
                    downloadEmails = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_NEVER", "")
                    If downloadEmails <> "" Then
                        optNever.Checked = downloadEmails
                    End If
                    downloadEmails = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "CHECK_EMAIL", "")
                    If downloadEmails <> "" Then
                        optCheckemail.Checked = downloadEmails
                    End If
                    ' Frame5 is disabled for optNever and enabled for optCheckemail; if neither
                    ' option is checked, its state is left as it was.
                    If Me.optNever.Checked = True Then
                        Frame5.Enabled = False
                    ElseIf Me.optCheckemail.Checked = True Then
                        Frame5.Enabled = True
                    End If

                    ' Assigned directly with an empty default, so a missing setting yields an
                    ' empty box rather than keeping earlier text.
                    txtNotifyMinutes.Text = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", "")
                    downloadEmails = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", "")
                    If downloadEmails <> "" Then
                        optDaily.Checked = downloadEmails
                    End If
                    downloadEmails = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_STARTUP", "")
                    If downloadEmails <> "" Then
                        optQBStartup.Checked = downloadEmails
                    End If

                    downloadEmails = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_EXIT", "")
                    If downloadEmails <> "" Then
                        optExit.Checked = downloadEmails
                    End If

                    downloadEmails = gf_GetRegSetting(gs_BQKey, "GENERAL", "AskMe", "")
                    If downloadEmails <> "" Then
                        ChkAskMe.Checked = downloadEmails
                    End If
                    Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("AutoEmail")
                    optNever.Focus()

                Else
                    Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("AutoUpdate")
                    OptupdateYes.Focus()
                End If
                ' The auto-update settings load on both branches, before AutoEmail or AutoUpdate
                ' is shown. CDbl on the "0" default gives 0, so only a stored value that converts
                ' to 1 ticks the option, and a non-numeric string throws.
                If CDbl(gf_GetRegSetting(gs_BQKey, "GENERAL", "Auto_Update", "0")) = 1 Then
                    OptupdateYes.Checked = True
                Else
                    OptupdateYes.Checked = False
                End If
                If CDbl(gf_GetRegSetting(gs_BQKey, "GENERAL", "chkAutoUpdateLoc", "0")) = 1 Then
                    chkAutoUpdateLoc.CheckState = CheckState.Checked
                Else
                    chkAutoUpdateLoc.CheckState = CheckState.Unchecked
                End If
                txtAutoUpdatefolder.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "UPDATE_FOLDER", "")
                G.Visible = True
            Case "AutoEmail"
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("AutoUpdate")
                optNever.Focus()
                G.Visible = True
            Case "AutoUpdate"
                ' AutoUpdate is the last data page: Next is disabled and Finish is enabled, so the
                ' Finish case runs only after Next has been enabled again.
                Me.WzTabcontrol.SelectedTab = Me.WzTabcontrol.Tabs("Finish")
                btnNext.Enabled = False
                btnFinish.Enabled = True
                btnFinish.Focus()
                H.Visible = True
                I.Visible = True
            Case "Finish"
                I.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Picks an .mdb file for the Access path and re-enables Next, which a failed SQL open may have
    ''' disabled. The previous path is restored when the dialog returns no file name, as on Cancel,
    ''' or when an exception occurs.
    ''' </summary>
    Private Sub cmdbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbrowse.Click
        Dim ls_BQDB As String
        Dim lo_FileDialog As OpenFileDialog
        Dim ls_strFileNameAppend As String
        ' The current path is saved first so that Cancel or an error cannot wipe it.
        ls_BQDB = txtBQFile.Text
        Try
            If btnNext.Enabled = False Then
                btnNext.Enabled = True
            End If
            lo_FileDialog = New OpenFileDialog()
            lo_FileDialog.Filter = "BillQuick Files(*.mdb)|*.mdb"
            lo_FileDialog.Title = "Open BillQuick Data File"
            lo_FileDialog.InitialDirectory = "C:\Program Files\BillQuick 2008"
            lo_FileDialog.DefaultExt = ".mdb"
            ' The DialogResult is ignored; a cancelled dialog leaves FileName empty, and the check
            ' after Dispose turns that back into the saved path.
            lo_FileDialog.ShowDialog()

            ls_strFileNameAppend = lo_FileDialog.FileName
            txtBQFile.Text = ls_strFileNameAppend
            lo_FileDialog.Dispose()
            If txtBQFile.Text = "" Then txtBQFile.Text = ls_BQDB
        Catch exc As Exception
            ' Errors go to gp_ExceptionHandler with a fixed caption, and then the saved path is
            ' put back.
            gp_ExceptionHandler(exc, True, "BillQuick eTools 2008")
            txtBQFile.Text = ls_BQDB
        End Try
    End Sub
End Class
