Imports System.Net
Imports System.Net.Sockets
Imports System.Linq
Imports System.Reflection

''' <summary>
''' The three send screens, opened from the navigator's menu on a company file with rows: Refresh,
''' View, Email Later (the file saved to the folder chosen) and Send (mailed to a local SMTP server).
''' </summary>
Public Class SendTests
    Implements IClassFixture(Of SmtpServer)

    Private ReadOnly smtp As SmtpServer

    Public Sub New(ByVal server As SmtpServer)
        smtp = server
    End Sub

    <Fact>
    Public Sub TimeEntriesAreSavedAndMailed()
        Dim file As String = MakeCompanyFile( _
            "INSERT INTO Project (ProjectID, ClientID) VALUES ('P1', 'C1');" & _
            "INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEHours, TEDescription, TEDate, TEBill, TEBillRate, TEMemo, TEFlag2) VALUES " & _
            "('00000000-0000-0000-0000-000000000001', 'E1', 'P1', 'A1', 2.5, 'Design', '2008-03-02 00:00:00', -1, 80, 'Memo one', -1), " & _
            "('00000000-0000-0000-0000-000000000002', 'E2', 'P1', 'A2', 1, 'Review', '2008-03-01 00:00:00', 0, NULL, NULL, 0);" & _
            "INSERT INTO TimeEntry (TEID, EmployeeID, TEDate, TransactionID) VALUES ('00000000-0000-0000-0000-000000000003', 'E1', '2008-03-03 00:00:00', 'T1');")
        Using boxes As New MessageBoxes
            OpenNavigator(file)
            ClickMenu("mnuSendTE")
            Dim form As frmMaintime = frmMaintime.DefInstance
            form.cmdRefresh.PerformClick()
            ' An entry already billed (with a TransactionID) is never sent.
            Assert.Equal(" Selected Records = 2", form.Label10.Text)
            Assert.True(form.cmdSend.Enabled And form.cmdView.Enabled)
            form.cmdView.PerformClick()
            Assert.Equal(2, CType(frmViewGrid.DefInstance.Grid_data.DataSource, DataTable).Rows.Count)

            Dim fields() As String = OneLine(SaveLater(form.chkSkipEmail, form.cmdSend, ".te"))
            Assert.Equal(New String() {"eTime", "2", "File Sent Using eTools Version " & gs_Version}, fields.Take(3))
            Assert.Equal(New String() {"Using data from: " & gs_DBName, "Date range = All ", "END OF HEADER DATA", "<TE>"}, fields.Skip(4).Take(4))
            ' 38 fields a row in date order: TEID, EmployeeID, ProjectID, ActivityID, TEHours,
            ' TEDescription, TEDate, TEBill, TEBillRate, TEBillStatus, TEMemo, ..., TEFlag2 at 19,
            ' ..., the project's client at 37.
            Assert.Equal(New String() {"00000000-0000-0000-0000-000000000002", "E2", "P1", "A2", "1", "Review", CStr(#3/1/2008#), "False", ""}, fields.Skip(8).Take(9))
            Assert.Equal(New String() {"00000000-0000-0000-0000-000000000001", "E1", "P1", "A1", "2.5", "Design", CStr(#3/2/2008#), "True", "80", "", "Memo one"}, fields.Skip(46).Take(11))
            Assert.Equal(New String() {"False", "True", "C1"}, {fields(8 + 19), fields(46 + 19), fields(46 + 37)})
            Assert.Equal(New String() {"<TE/>"}, fields.Skip(84))

            ' The mailed file is the same but for its send time.
            Assert.Equal(fields.Skip(4), OneLine(MailNow(form.chkSkipEmail, form.Txt_From, form.txt_To, form.cmdSend, ".te")).Skip(4))
            Assert.Equal(New String() {"Message", "Email Send Status"}, Captions(boxes))
            form.cmdclose.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub ExpensesAreSavedAndMailed()
        Dim file As String = MakeCompanyFile( _
            "INSERT INTO ExpenseLog (ELID, EmployeeID, ProjectID, ExpID, ELDescription, ELCost, ELMarkup, ELBillable, ELChgAmt, ELDate, ELUnits, Reimbursable) VALUES " & _
            "('00000000-0000-0000-0000-000000000001', 'E1', 'P1', 'X1', 'Taxi', 12.5, 10, -1, 27.5, '2008-03-02 00:00:00', 2, -1), " & _
            "('00000000-0000-0000-0000-000000000002', 'E2', 'P1', 'X2', 'Hotel', 90, 0, 0, 90, '2008-03-01 00:00:00', 1, 0);" & _
            "INSERT INTO ExpenseLog (ELID, EmployeeID, ELDate, TransactionID) VALUES ('00000000-0000-0000-0000-000000000003', 'E1', '2008-03-03 00:00:00', 'T1');")
        Using boxes As New MessageBoxes
            OpenNavigator(file)
            ClickMenu("mnuSendEE")
            Dim form As frmMainExpense = frmMainExpense.DefInstance
            form.cmdRefresh.PerformClick()
            Assert.Equal(" Selected Records = 2", form.Label10.Text)
            Assert.True(form.cmdSend.Enabled And form.cmdView.Enabled)
            form.cmdView.PerformClick()
            Assert.Equal(2, CType(frmViewGrid.DefInstance.Grid_data.DataSource, DataTable).Rows.Count)

            Dim fields() As String = OneLine(SaveLater(form.chkSkipEmail, form.cmdSend, ".el"))
            Assert.Equal(New String() {"eExpense", "2", "File Sent Using eTools Version " & gs_Version}, fields.Take(3))
            Assert.Equal(New String() {"Using data from: " & gs_DBName, "Date range = All ", "END OF HEADER DATA", "<EL>"}, fields.Skip(4).Take(4))
            ' 33 fields a row in date order: ELID, EmployeeID, ProjectID, ExpID, ELDescription, ELCost,
            ' ELMarkup, ELBillable, ELChgAmt, ELMemo, ELBilled, ELDate, TransactionID, ELUnits, ...,
            ' Reimbursable at 24.
            Assert.Equal(New String() {"00000000-0000-0000-0000-000000000002", "E2", "P1", "X2", "Hotel", "90", "0", "False", "90", "", "", CStr(#3/1/2008#), "", "1"}, fields.Skip(8).Take(14))
            Assert.Equal(New String() {"00000000-0000-0000-0000-000000000001", "E1", "P1", "X1", "Taxi", "12.5", "10", "True", "27.5", "", "", CStr(#3/2/2008#), "", "2"}, fields.Skip(41).Take(14))
            Assert.Equal(New String() {"False", "True"}, {fields(8 + 24), fields(41 + 24)})
            Assert.Equal(New String() {"<EL/>"}, fields.Skip(74))

            Assert.Equal(fields.Skip(4), OneLine(MailNow(form.chkSkipEmail, form.Txt_From, form.txt_To, form.cmdSend, ".el")).Skip(4))
            Assert.Equal(New String() {"Message", "Email Send Status"}, Captions(boxes))
        End Using
    End Sub

    <Fact>
    Public Sub OtherDataIsSavedAndMailed()
        Dim file As String = MakeCompanyFile( _
            "INSERT INTO Employee (EmployeeID, EmpFName, EmpLName, IsSub) VALUES ('E1', 'Ann', 'Lee', 0), ('V1', 'Bob', 'Ray', -1);" & _
            "INSERT INTO SecurityTable (ModuleID, EmployeeID, Settings) VALUES (3, 'E1', 'RW');" & _
            "INSERT INTO Client (ClientID, ClientCompany) VALUES ('C1', 'Acme');" & _
            "INSERT INTO ClientContact (CliConID, ClientID, CliConLName) VALUES ('CC1', 'C1', 'Day');" & _
            "INSERT INTO Project (ProjectID, ClientID, ProjectStatus) VALUES ('P1', 'C1', 'Active');" & _
            "INSERT INTO ProjectControl (ProjectControlID, ProjectID, ControlType, ControlID) VALUES ('00000000-0000-0000-0000-000000000001', 'P1', 2, 'A1');" & _
            "INSERT INTO Activity (ActivityID, ActivityDescription, ActivityBillable) VALUES ('A1', 'Design', -1);" & _
            "INSERT INTO Expense (ExpID, ExpDescription, ExpBillable) VALUES ('X1', 'Taxi', -1);" & _
            "INSERT INTO TermsTable (TermID, Name) VALUES ('00000000-0000-0000-0000-000000000002', 'Net 30');")
        Using boxes As New MessageBoxes
            OpenNavigator(file)
            ClickMenu("mnuSendEmployees")
            Dim form As frmMainUpdate = frmMainUpdate.DefInstance
            form.ChkSecurity.Checked = True
            For Each tab As String In {"Employee/Vendor", "Client List", "Project List", "Project Control", "Activity Codes", "Expense Codes", "Terms"}
                form.UltraTabControl1.Tabs(tab).Selected = True
                form.cmdRefresh.PerformClick()
            Next
            Assert.Equal(New String() {" Selected Records = 1", " Selected Records = 1", " Selected Records = 1", " Selected Records = 1", " Selected Records = 1", " Selected Records = 1", " Selected Records = 1"}, _
                         {form.lblempven.Text, form.lblClient.Text, form.LblProject.Text, form.lblProjctn.Text, form.LblActivity.Text, form.LblExpense.Text, form.lblTerms.Text})
            Assert.True(form.cmdSend.Enabled And form.cmdView.Enabled)

            Dim lines() As String = SaveLater(form.chkSkipEmail, form.cmdSend, ".ot")
            Assert.Equal(New String() {"eUpdate", "1", "File Sent Using eTools Version " & gs_Version}, lines(0).Split(CChar(vbTab)).Take(3))
            Assert.Equal(New String() {"Using data from: " & gs_DBName, "", "END OF HEADER DATA"}, lines(0).Split(CChar(vbTab)).Skip(4))
            ' A line a section in the sender's order: its tag, the row (its ID first), the closing tag.
            Assert.Equal(New String() {"<EV> E1 53", "<S> 3 3", "<C> C1 34", "<P> P1 59", "<A> A1 17", "<E> X1 17", _
                                       "<PC> 00000000-0000-0000-0000-000000000001 4", "<TER> 00000000-0000-0000-0000-000000000002 3"}, Sections(lines))

            ' Sending clears the project counts, so the project tab is counted again first.
            form.UltraTabControl1.Tabs("Project List").Selected = True
            form.cmdRefresh.PerformClick()
            Assert.Equal(lines.Skip(1), MailNow(form.chkSkipEmail, form.Txt_From, form.txt_To, form.cmdSend, ".ot").Skip(1))
            Assert.Equal(New String() {"Message", "Email Send Status"}, Captions(boxes))
            form.cmdclose.PerformClick()
        End Using
    End Sub

    ' ---- helpers ----

    ''' <summary>Opens the navigator on the file as Sub main goes on after the licence check.</summary>
    Private Sub OpenNavigator(ByVal file As String)
        OpenCompanyFile(file)
        gs_Version = FileVersionInfo.GetVersionInfo(GetType(frmNavigator).Assembly.Location).FileVersion
        frmNavigator.DefInstance.Show()
        ' The program's folder, where the Misc images and the outgoing files are.
        AppPath = Path.GetDirectoryName(GetType(frmNavigator).Assembly.Location)
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks the navigator's menu item with the tool key.</summary>
    Private Sub ClickMenu(ByVal key As String)
        Dim item As ToolStripMenuItem = FindItem(frmNavigator.DefInstance, key)
        Assert.NotNull(item)
        item.PerformClick()
        Application.DoEvents()
    End Sub

    Private Function FindItem(ByVal parent As Control, ByVal key As String) As ToolStripMenuItem
        For Each c As Control In parent.Controls
            Dim strip As MenuStrip = TryCast(c, MenuStrip)
            Dim found As ToolStripMenuItem = If(strip Is Nothing, FindItem(c, key), FindItem(strip.Items, key))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Function FindItem(ByVal items As ToolStripItemCollection, ByVal key As String) As ToolStripMenuItem
        For Each item As ToolStripItem In items
            Dim menu As ToolStripMenuItem = TryCast(item, ToolStripMenuItem)
            If menu Is Nothing Then Continue For
            Dim tool As Infragistics.Win.UltraWinToolbars.ToolBase = TryCast(menu.Tag, Infragistics.Win.UltraWinToolbars.ToolBase)
            If tool IsNot Nothing AndAlso tool.Key = key Then Return menu
            Dim found As ToolStripMenuItem = FindItem(menu.DropDownItems, key)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>A click on a check box: it toggles and raises Click.</summary>
    Private Sub ClickBox(ByVal box As CheckBox)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Ticks Email Later and clicks Save, choosing a new folder in the folder dialog; returns the
    ''' lines of the one file saved there.
    ''' </summary>
    Private Function SaveLater(ByVal later As CheckBox, ByVal send As Button, ByVal ext As String) As String()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "etools-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ClickBox(later)
        Assert.Equal("&Save", send.Text)
        Using New FolderAnswer(folder)
            send.PerformClick()
        End Using
        Dim files() As String = Directory.GetFiles(folder)
        Assert.Single(files)
        Assert.EndsWith(ext, files(0))
        Return IO.File.ReadAllLines(files(0))
    End Function

    ''' <summary>The tab-separated fields of a file of one line.</summary>
    Private Function OneLine(ByVal lines() As String) As String()
        Assert.Single(lines)
        Return lines(0).Split(CChar(vbTab))
    End Function

    ''' <summary>
    ''' Each section line of an .ot file as its tag, first field and number of fields up to the
    ''' closing tag.
    ''' </summary>
    Private Function Sections(ByVal lines() As String) As String()
        Return lines.Skip(1).Select(Function(l) l.Split(CChar(vbTab))).Select(Function(f) _
            f(1) & " " & f(2) & " " & (Array.IndexOf(f, f(1).Replace(">", "/>")) - 2)).ToArray()
    End Function

    ''' <summary>The captions of the message boxes shown.</summary>
    Private Function Captions(ByVal boxes As MessageBoxes) As String()
        Return boxes.Texts.Select(Function(t) t.Substring(0, t.IndexOf(": "))).ToArray()
    End Function

    ''' <summary>
    ''' Unticks Email Later and clicks Send; returns the lines of the file attached to the one mail
    ''' the SMTP server received.
    ''' </summary>
    Private Function MailNow(ByVal later As CheckBox, ByVal from As TextBox, ByVal toBox As TextBox, ByVal send As Button, ByVal ext As String) As String()
        ClickBox(later)
        from.Text = "office@example.com"
        toBox.Text = "field@example.com"
        smtp.Configure()
        Dim before As Integer = Directory.GetFiles(AppPath, "*" & ext).Length
        send.PerformClick()
        ' The file is written beside the program, mailed, and deleted.
        Assert.Equal(before, Directory.GetFiles(AppPath, "*" & ext).Length)
        Return smtp.OnlyAttachment(ext).Split({vbCrLf, vbLf}, StringSplitOptions.None)
    End Function
End Class

''' <summary>
''' Chooses the folder in the folder dialog the program shows while it is in use.
''' </summary>
Public Class FolderAnswer
    Implements IDisposable
    Private ReadOnly folder As String
    Private WithEvents timer As New Timer With {.Interval = 50}

    Public Sub New(ByVal folder As String)
        Me.folder = folder
        timer.Start()
    End Sub

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        For Each f As Form In Application.OpenForms
            Dim owner As FieldInfo = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim dialog As FolderBrowserDialog = If(owner Is Nothing, Nothing, TryCast(owner.GetValue(f), FolderBrowserDialog))
            If dialog Is Nothing Then Continue For
            dialog.SelectedPath = folder
            f.DialogResult = DialogResult.OK
            Exit For
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class

''' <summary>
''' A local SMTP server (Debian's python3-aiosmtpd) on a free port of 127.0.0.1 that keeps the mail
''' it receives in a maildir.
''' </summary>
Public Class SmtpServer
    Implements IDisposable
    Private ReadOnly port As Integer
    Private ReadOnly maildir As String = Path.Combine(Path.GetTempPath(), "etools-mail-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly server As Process

    Public Sub New()
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        server = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:" & port & " -c aiosmtpd.handlers.Mailbox " & maildir) With {.UseShellExecute = False})
        For i As Integer = 1 To 100
            Try
                Using client As New TcpClient("127.0.0.1", port)
                    Exit For
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    ''' <summary>The email settings the send code reads, pointing at this server.</summary>
    Public Sub Configure()
        gf_SaveRegSetting("ET90", "frmEmailSettings", "SMTPServer", "127.0.0.1")
        gf_SaveRegSetting("ET90", "frmEmailSettings", "SMTPPort", CStr(port))
        gf_SaveRegSetting("ET90", "frmEmailSettings", "Authenticate", "True")
        gf_SaveRegSetting("ET90", "frmEmailSettings", "Authentication", "Basic")
        gf_SaveRegSetting("ET90", "frmEmailSettings", "DeliveryMethod", "Network")
        gf_SaveRegSetting("ET90", "frmEmailSettings", "UseSSL", "False")
        For Each old As String In If(Directory.Exists(Path.Combine(maildir, "new")), Directory.GetFiles(Path.Combine(maildir, "new")), New String() {})
            IO.File.Delete(old)
        Next
    End Sub

    ''' <summary>The text of the one attachment (named *ext) of the one mail received since Configure.</summary>
    Public Function OnlyAttachment(ByVal ext As String) As String
        Dim mails() As String = Directory.GetFiles(Path.Combine(maildir, "new"))
        Assert.Single(mails)
        Dim text As String = IO.File.ReadAllText(mails(0))
        ' The attachment is the base64 part whose headers name the file.
        Dim named As Integer = text.IndexOf(ext & """", StringComparison.Ordinal)
        Assert.True(named > 0, "no " & ext & " attachment in " & text)
        Dim start As Integer = text.IndexOf(vbLf & vbLf, named, StringComparison.Ordinal) + 2
        Dim body As String = text.Substring(start, text.IndexOf("--", start, StringComparison.Ordinal) - start)
        Return System.Text.Encoding.Default.GetString(Convert.FromBase64String(body.Replace(vbLf, "").Replace(vbCr, ""))).TrimEnd(CChar(vbCr), CChar(vbLf))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not server.HasExited Then server.Kill()
        server.WaitForExit()
        If Directory.Exists(maildir) Then Directory.Delete(maildir, True)
    End Sub
End Class
