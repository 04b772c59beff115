Imports System.Linq
Imports BQTimeLock90Net
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The navigator's items that are not send or receive screens, clicked in its menu bar on a
''' company file opened as Sub main opens it after the licence check; their dialogs are answered
''' as a user answers them.
''' </summary>
Public Class NavigatorTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own company file, made in the constructor with employees E1 (Ann Lee) and
    ''' E2 (Bob Ray).
    ''' </summary>
    Private ReadOnly file As String
    Private ReadOnly nav As frmNavigator

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts from a fresh file, an empty
    ''' user ID and a shown navigator.
    ''' </summary>
    Public Sub New()
        file = MakeCompanyFile("INSERT INTO Employee (EmployeeID, EmpFName, EmpLName) VALUES ('E1','Ann','Lee'), ('E2','Bob','Ray');")
        OpenCompanyFile(file)
        gs_SecurityOn = isSecurityOn()
        gs_UserID = ""
        nav = frmNavigator.DefInstance
        nav.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing may ask a question, such as whether to exit, and every question asked here is
        ' answered Yes.
        Using New MessageBoxes(DialogResult.Yes)
            If Not nav.IsDisposed Then nav.Dispose()
        End Using
        ' Cleared so this disposed form is not handed to the next test.
        frmNavigator.DefInstance = Nothing
    End Sub

    <Fact>
    Public Sub SelectStandardDatabaseValidatesTheChosenFileAndKeepsTheOpenOneWhenTheLicenceRefuses()
        Dim other As String = MakeCompanyFile("UPDATE Company SET CoName = 'Other Co';")
        ' The option dialog is accepted, the file dialog is given the other file, and the login
        ' that follows is closed unanswered, so the licence check refuses it.
        Using boxes As New MessageBoxes, _
              options As New DialogAnswer(Function(f) TypeOf f Is frmOptionDlg, Sub(f) CType(f, frmOptionDlg).cmdOK.PerformClick()), _
              chooser As New DialogAnswer(Function(f) f.Text.EndsWith(" Data File"), Sub(f) ChooseFile(f, other)), _
              login As New DialogAnswer(Function(f) TypeOf f Is frmPassword, Sub(f) f.Close())
            ClickMenu("mnuSelectBQStandard")
            Assert.Contains(boxes.Texts, Function(t) t.Contains("could not be validated"))
            Assert.Equal(1, login.Count)
        End Using
        ' After the refusal, the registry, the open connection, the status bar and the company
        ' name all still refer to the first file.
        Assert.Equal(file, gf_GetfromReg(ProgramKey, "Database"))
        Assert.Contains(file, cnGlobal.ConnectionString)
        Assert.Equal(file, nav.StatusStrip1.Items(0).Text)
        Assert.Equal("Demo Company", gs_CoName)
    End Sub

    <Fact>
    Public Sub SelectSqlServerDatabaseStoresAndOpensTheChosenCatalog()
        ' The server name given to frmSSDB is a temp folder holding a copy of a company file named
        ' Second.mdf, the catalog chosen below.
        Dim server As String = Path.Combine(Path.GetTempPath(), "server-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(server)
        IO.File.Copy(MakeCompanyFile(), Path.Combine(server, "Second.mdf"))
        Using boxes As New MessageBoxes, _
              options As New DialogAnswer(Function(f) TypeOf f Is frmOptionDlg, _
                  Sub(f)
                      CType(f, frmOptionDlg).optOpenSQL.Checked = True
                      CType(f, frmOptionDlg).cmdOK.PerformClick()
                  End Sub), _
              ssdb As New DialogAnswer(Function(f) TypeOf f Is frmSSDB, _
                  Sub(f)
                      Dim dlg As frmSSDB = CType(f, frmSSDB)
                      dlg.cmbServerName.Text = server
                      dlg.chkUseWinAuth.Checked = True
                      dlg.cmbDatabaseName.Text = "Second"
                      dlg.cmdOK.PerformClick()
                  End Sub)
            ClickMenu("mnuSelectBQSQLServer")
            Assert.Contains(boxes.Texts, Function(t) t.Contains("could not be validated"))
        End Using
        ' The choice is stored under DataProvider, DataSource and InitialCatalog even though the
        ' licence is not validated.
        Assert.Equal("SQL", gf_GetfromReg(ProgramKey, "DataProvider"))
        Assert.Equal(server, gf_GetfromReg(ProgramKey, "DataSource"))
        Assert.Equal("Second", gf_GetfromReg(ProgramKey, "InitialCatalog"))
        Assert.Contains("Initial Catalog=Second", gs_ConnectString)
    End Sub

    <Fact>
    Public Sub UserManagementSavesTheCheckedEmployeesAsUsersOfThisProduct()
        Using boxes As New MessageBoxes, _
              prompt As New DialogAnswer(Function(f) TypeOf f Is frmPrompt, Sub(f) AnswerPrompt(f, "supervisor")), _
              users As New DialogAnswer(Function(f) TypeOf f Is BQUserManagment90.frmUserManagment, _
                  Sub(f)
                      Dim dlg As BQUserManagment90.frmUserManagment = CType(f, BQUserManagment90.frmUserManagment)
                      ' Index 1 is E2, since the dialog lists employees ordered by EmployeeID.
                      dlg.lstUsers.SetItemChecked(1, True)
                      dlg.cmdSave.PerformClick()
                  End Sub)
            ClickMenu("mnuLicUsr")
            Assert.Equal(1, users.Count)
            Assert.Empty(boxes.Texts)
        End Using
        ' Misc1 holds the product code, gs_ProdCode and gs_prodVersion upper-cased, here "ET08".
        Assert.Equal("E2|ET08", RunSql(file, "SELECT EmployeeID, Misc1 FROM WebUsers;"))
        ' The program's own count over Left(Misc1,4) sees the one saved user.
        Assert.Equal("1", gf_ExecuteQueryScalar("Select Count(EmployeeID) From WebUsers Where Left(Misc1,4)='ET08';"))
    End Sub

    <Fact>
    Public Sub WrongSupervisorPasswordIsRefused()
        Using boxes As New MessageBoxes, _
              prompt As New DialogAnswer(Function(f) TypeOf f Is frmPrompt, Sub(f) AnswerPrompt(f, "wrong")), _
              users As New DialogAnswer(Function(f) TypeOf f Is BQUserManagment90.frmUserManagment, Sub(f) f.Close())
            ClickMenu("mnuLicUsr")
            ' With the wrong password the user dialog is never shown, and both the failed login
            ' and the refusal are reported.
            Assert.Equal(0, users.Count)
            Assert.Contains(boxes.Texts, Function(t) t.StartsWith("Login Failed!"))
            Assert.Contains(boxes.Texts, Function(t) t.Contains("You do not have permission to view this screen!"))

            ' A password kept in the company file replaces the default one (the user's ID).
            RunSql(file, "INSERT INTO SecurityTable (ModuleID, EmployeeID, Settings) VALUES (0, 'SUPERVISOR', '" & DoEncrypt("secret") & "|0|1|');")
            Assert.False(checkLogin("SUPERVISOR", "supervisor"))
            Assert.True(checkLogin("SUPERVISOR", "Secret"))
        End Using
    End Sub

    <Fact>
    Public Sub RegistrationAndLicenceKeyShowTheLicenceRefusal()
        Using boxes As New MessageBoxes, _
              input As New DialogAnswer(Function(f) f.Text = "Registration Key", _
                  Sub(f)
                      ' The registration prompt is answered through its first text box and its OK
                      ' button.
                      f.Controls.OfType(Of TextBox)().First().Text = "REG-KEY"
                      f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                  End Sub)
            ClickMenu("mnuRegistration")
            Assert.Equal(1, input.Count)
            ' Without a licence, registration reports exactly this one message.
            Assert.Equal({"eTools Registration: Licensing cannot be validated! To Register product needs to be licensed."}, boxes.Texts)

            ' The licence key page of the startup wizard hands the key to gf_ValidateLicKey.
            gf_ValidateLicKey("LIC-KEY")
            ' The invalid key is the last message shown.
            Assert.Equal("eTools Licensing: License key is Invalid!", boxes.Texts.Last())
        End Using
    End Sub

    <Fact>
    Public Sub LoginSetsTheUserAndLogsThemOn()
        Using boxes As New MessageBoxes, _
              login As New DialogAnswer(Function(f) TypeOf f Is frmPassword, _
                  Sub(f)
                      Dim dlg As frmPassword = CType(f, frmPassword)
                      dlg.txtUserID.Text = "supervisor"
                      ' No password is stored for this user, so the default, the user ID in
                      ' another case, is accepted.
                      dlg.txtPassword.Text = "SUPERVISOR"
                      dlg.cmdOK.PerformClick()
                  End Sub)
            ClickMenu("mnuLogin")
            Assert.Empty(boxes.Texts)
        End Using
        Assert.Equal("supervisor", gs_UserID)
        ' Logging on writes one BQUsers row: the upper-cased user, the product code and this
        ' machine's name.
        Assert.Equal("SUPERVISOR|" & gs_ProdCode & "|" & Environment.MachineName, RunSql(file, "SELECT EmployeeID, Misc1, Misc2 FROM BQUsers;"))
    End Sub

    <Fact>
    Public Sub EmailSettingsAreSavedUnderTheNamesTheMailCodeReads()
        Using boxes As New MessageBoxes, _
              settings As New DialogAnswer(Function(f) TypeOf f Is frmEmailSettings, _
                  Sub(f)
                      Dim dlg As frmEmailSettings = CType(f, frmEmailSettings)
                      dlg.txtSMTPServer.Text = "127.0.0.1"
                      dlg.txtSMTPPort.Text = "2525"
                      dlg.cmbDelivery.Text = "Specified Pickup Directory"
                      dlg.txtDirName.Text = "/tmp/pickup"
                      dlg.txtPOPServer.Text = "pop.example.com"
                      dlg.txtUserName.Text = "ann"
                      dlg.txtUserPassword.Text = "pop-secret"
                      dlg.TxtEmailFrom.Text = "ann@example.com"
                      dlg.cmdSave.PerformClick()
                  End Sub)
            ClickMenu("mnuEmailSettingsAndOptions")
            Assert.Equal(1, settings.Count)
        End Using
        ' Reads each value back from the frmEmailSettings section; "(none)" makes a missing name
        ' fail visibly.
        Dim saved As Func(Of String, String) = Function(name) gf_GetRegSetting(gs_BQKey, "frmEmailSettings", name, "(none)")
        Assert.Equal({"127.0.0.1", "2525", "Specified Pickup Directory", "/tmp/pickup", "pop.example.com", "ann", "ann@example.com"}, _
                     {saved("SMTPServer"), saved("SMTPPort"), saved("DeliveryMethod"), saved("PickupDirectory"), saved("POPServer"), saved("POPUserName"), saved("EmailFrom")})
        ' The POP password is stored encrypted, so it is decrypted before comparing.
        Assert.Equal("pop-secret", DoDecrypt(saved("POPUserPassword")))
    End Sub

    <Fact>
    Public Sub CheckForUpdatesCopiesANewerUpdateAndMarksItToRun()
        ' An accepted update is copied next to the program under this name.
        Dim copied As String = Path.Combine(Application.StartupPath, "eToolsUpdate.exe")
        ' A newer build, and a newer minor version whose build number is below this one's.
        For Each folder As String In {UpdateFolder(+1), UpdateFolder(-VersionParts()(2), +1)}
            gs_AutoUpdateFolder = folder
            ' RunUpdate is reset so the test can see the update mark it as 1.
            gf_SaveRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "0")
            Try
                Using boxes As New MessageBoxes
                    ClickMenu("mnuCheckUpdates")
                    Assert.Equal({"Message: Download from Network completed successfully!"}, boxes.Texts)
                End Using
                ' "update" is the content UpdateFolder writes into the offered eToolsUpdate.exe.
                Assert.Equal("update", IO.File.ReadAllText(copied))
                Assert.Equal("1", gf_GetRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "0"))
            Finally
                ' The copy is removed so the next folder, and the test that expects no copy, start
                ' without it.
                IO.File.Delete(copied)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub AnUpdateOfThisVersionOrAnOlderOneIsNoUpdate()
        gf_SaveRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "0")
        ' Patch 0 offers this exact version and -1 an older build; neither is an update.
        For Each patch As Integer In {0, -1}
            gs_AutoUpdateFolder = UpdateFolder(patch)
            Using boxes As New MessageBoxes
                ' Called directly with False, the update check still reports that nothing is
                ' newer.
                gp_GetUpdates(False)
                Assert.Equal({"Message: You are using the latest version of eTools 2008."}, boxes.Texts)
            End Using
        Next
        Assert.False(IO.File.Exists(Path.Combine(Application.StartupPath, "eToolsUpdate.exe")))
        Assert.Equal("0", gf_GetRegSetting(gs_BQKey, "GENERAL", "RunUpdate", "0"))
    End Sub

    <Fact>
    Public Sub ExitAsksThenLogsOffSavesThePositionAndWritesTheLog()
        gs_UserID = "SUPERVISOR"
        ' A logged-on row for this user, which logging off on exit must remove.
        RunSql(file, "INSERT INTO BQUsers (UserID, EmployeeID, Misc1) VALUES ('u1', 'SUPERVISOR', '" & gs_ProdCode & "');")
        ' Answering No keeps the navigator open.
        Using boxes As New MessageBoxes(DialogResult.No)
            ClickMenu("mnuExit")
            Assert.Equal({"Alert...: Are you sure you want to exit eTools?"}, boxes.Texts)
        End Using
        Assert.True(nav.Visible)

        ' An unusual position, so the saved Left can be told apart from any earlier value.
        nav.Left = 37
        Using New MessageBoxes(DialogResult.Yes)
            ClickMenu("mnuExit")
        End Using
        Assert.True(nav.IsDisposed)
        Assert.Equal("", RunSql(file, "SELECT * FROM BQUsers;"))
        ' The saved window state is "0" along with the position.
        Assert.Equal({"37", "0"}, {gf_GetRegSetting(gs_BQKey, "frmNavigator", "Left", ""), gf_GetRegSetting(gs_BQKey, "frmNavigator", "State", "")})
        ' The log is written to a file beside the company file with the ldb extension.
        Assert.Contains("User logged in = SUPERVISOR", IO.File.ReadAllText(Path.ChangeExtension(file, "ldb")))
    End Sub

    ''' <summary>Clicks the item of the navigator's menu bar that carries the tool key.</summary>
    Private Sub ClickMenu(ByVal key As String)
        ' Single requires exactly one menu strip anywhere among the navigator's controls.
        Dim bar As MenuStrip = AllControls(nav).OfType(Of MenuStrip)().Single()
        ' Each menu item carries its toolbar tool in Tag; the tool key must match exactly one item
        ' in the whole menu tree.
        MenuItems(bar.Items).Single(Function(i) TypeOf i.Tag Is ToolBase AndAlso CType(i.Tag, ToolBase).Key = key).PerformClick()
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' Yields each control followed by all of its descendants, depth first.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Private Shared Function MenuItems(ByVal items As ToolStripItemCollection) As IEnumerable(Of ToolStripItem)
        ' Walks into the drop-down items of each menu item, so nested menus are searched too.
        Return items.Cast(Of ToolStripItem)().SelectMany(Function(i) {i}.Concat(If(TypeOf i Is ToolStripMenuItem, MenuItems(CType(i, ToolStripMenuItem).DropDownItems), {})))
    End Function

    Private Shared Sub AnswerPrompt(ByVal f As Form, ByVal password As String)
        CType(f, frmPrompt).TextBox1.Text = password
        CType(f, frmPrompt).cmdOK.PerformClick()
    End Sub

    ''' <summary>Types the file into the file dialog's name box and presses Open.</summary>
    Private Shared Sub ChooseFile(ByVal dialog As Form, ByVal file As String)
        ' The first editable combo box is taken as the file name box.
        AllControls(dialog).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
        AllControls(dialog).OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
    End Sub

    ''' <summary>This program's file version: major, minor, build.</summary>
    Private Shared Function VersionParts() As Integer()
        ' The program's file version, not the test assembly's.
        Dim info As FileVersionInfo = FileVersionInfo.GetVersionInfo(GetType(frmNavigator).Assembly.Location)
        Return {info.FileMajorPart, info.FileMinorPart, info.FileBuildPart}
    End Function

    ''' <summary>
    ''' An update folder: eToolsUpdate.exe, and eTools2008Updates.txt (a name line, then its value
    ''' line, as gp_GetUpdates reads them) offering this version with the patch number moved by
    ''' patchStep and the minor number by minorStep.
    ''' </summary>
    Private Shared Function UpdateFolder(ByVal patchStep As Integer, Optional ByVal minorStep As Integer = 0) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "update-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim v As Integer() = VersionParts()
        ' Twelve values: major, minor and build of the offered version, the update's address, "0",
        ' this major and minor, an empty value, the changes address, then three text values.
        Dim values As String() = {v(0), v(1) + minorStep, v(2) + patchStep, "http://updates.invalid/eToolsUpdate.exe", "0", v(0), v(1), "", _
                                  "http://updates.invalid/changes.txt", "New features", "Fixes", "Enhancements"}
        ' Each value follows its own name line, e.g. "Line0", the major number, "Line1", the minor
        ' number, and so on.
        IO.File.WriteAllText(Path.Combine(folder, "eTools2008Updates.txt"), String.Concat(values.Select(Function(value, i) "Line" & i & vbCrLf & value & vbCrLf)))
        IO.File.WriteAllText(Path.Combine(folder, "eToolsUpdate.exe"), "update")
        Return folder
    End Function
End Class

''' <summary>
''' Answers each showing of the dialogs that match, on a WinForms timer while the program waits in
''' ShowDialog; a dialog still open a moment after its answer (a refused answer) is closed.
''' </summary>
Friend Class DialogAnswer
    Implements IDisposable
    ''' <summary>
    ''' How many showings of matching dialogs have been answered.
    ''' </summary>
    Public Count As Integer
    Private ReadOnly match As Func(Of Form, Boolean)
    Private ReadOnly answer As Action(Of Form)
    ''' <summary>
    ''' Answered forms still open, with the number of ticks each has stayed visible since its
    ''' answer.
    ''' </summary>
    Private ReadOnly answered As New Dictionary(Of Form, Integer)
    ''' <summary>
    ''' A WinForms timer ticks on the UI thread, so it keeps running while the program's modal
    ''' ShowDialog loop pumps messages.
    ''' </summary>
    Private WithEvents timer As New Timer With {.Interval = 100}

    Public Sub New(ByVal match As Func(Of Form, Boolean), ByVal answer As Action(Of Form))
        Me.match = match
        Me.answer = answer
        timer.Start()
    End Sub

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        ' A hidden form is forgotten, so a later showing of it can be answered again; one still
        ' visible after five more ticks, about half a second, is closed.
        For Each f As Form In answered.Keys.ToList()
            If Not f.Visible Then
                answered.Remove(f)
            ElseIf answered(f) >= 5 Then
                f.Close()
            Else
                answered(f) += 1
            End If
        Next
        ' A snapshot of the open forms, since an answer can open or close forms while the list is
        ' walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Visible AndAlso Not answered.ContainsKey(f) AndAlso match(f) Then
                ' The form is recorded before answering, so a tick during the answer does not
                ' answer it twice.
                answered(f) = 0
                Count += 1
                answer(f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing the timer stops it, so the answer ends with the Using block.
        timer.Dispose()
    End Sub
End Class
