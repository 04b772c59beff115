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
    ' The IDs of the rows made: G & "1", G & "2", ...
    Private Const G As String = "00000000-0000-0000-0000-00000000000"

    Public Sub New(ByVal server As SmtpServer)
        smtp = server
    End Sub

    <Fact>
    Public Sub TimeEntriesAreSavedAndMailed()
        Dim file As String = MakeCompanyFile( _
            "INSERT INTO Project (ProjectID, ClientID) VALUES ('P1', 'C1');" & _
            "INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEHours, TEDescription, TEDate, TEBill, TEBillRate, TEMemo, TEFlag2) VALUES " & _
            "('" & G & "1', 'E1', 'P1', 'A1', 2.5, 'Design', '2008-03-02 00:00:00', -1, 80, 'Memo one', -1), " & _
            "('" & G & "2', 'E2', 'P1', 'A2', 1, 'Review', '2008-03-01 00:00:00', 0, NULL, NULL, 0);" & _
            "INSERT INTO TimeEntry (TEID, EmployeeID, TEDate, TransactionID) VALUES ('" & G & "3', 'E1', '2008-03-03 00:00:00', 'T1');")
        ' The file three folders deep: its path is over 70 characters long.
        Dim deep As String = Directory.CreateDirectory(Path.Combine(Path.GetDirectoryName(file), "Company Files", "Field Office Time Entries")).FullName
        IO.File.Move(file, Path.Combine(deep, "company.mdb"))
        file = Path.Combine(deep, "company.mdb")
        ' An entry already billed (with a TransactionID) is never sent.
        Dim fields() As String = SaveAndMail(file, "mnuSendTE", "TEID", "eTime", ".te")
        ' 38 fields a row in date order: TEID, EmployeeID, ProjectID, ActivityID, TEHours,
        ' TEDescription, TEDate, TEBill, TEBillRate, TEBillStatus, TEMemo, ..., TEFlag2 at 19, ...,
        ' the project's client at 37.
        Assert.Equal(New String() {"<TE>", G & "2", "E2", "P1", "A2", "1", "Review", CStr(#3/1/2008#), "False", ""}, fields.Skip(7).Take(10))
        Assert.Equal(New String() {G & "1", "E1", "P1", "A1", "2.5", "Design", CStr(#3/2/2008#), "True", "80", "", "Memo one"}, fields.Skip(46).Take(11))
        Assert.Equal(New String() {"False", "True", "C1", "<TE/>"}, {fields(8 + 19), fields(46 + 19), fields(46 + 37), fields(84)})
        Assert.Equal(85, fields.Length)
        frmMaintime.DefInstance.cmdclose.PerformClick()
    End Sub

    <Fact>
    Public Sub ExpensesAreSavedAndMailed()
        Dim file As String = MakeCompanyFile( _
            "INSERT INTO ExpenseLog (ELID, EmployeeID, ProjectID, ExpID, ELDescription, ELCost, ELMarkup, ELBillable, ELChgAmt, ELDate, ELUnits, Reimbursable) VALUES " & _
            "('" & G & "1', 'E1', 'P1', 'X1', 'Taxi', 12.5, 10, -1, 27.5, '2008-03-02 00:00:00', 2, -1), " & _
            "('" & G & "2', 'E2', 'P1', 'X2', 'Hotel', 90, 0, 0, 90, '2008-03-01 00:00:00', 1, 0);" & _
            "INSERT INTO ExpenseLog (ELID, EmployeeID, ELDate, TransactionID) VALUES ('" & G & "3', 'E1', '2008-03-03 00:00:00', 'T1');")
        ' Mailed, the screen closes itself.
        Dim fields() As String = SaveAndMail(file, "mnuSendEE", "ELID", "eExpense", ".el")
        ' 33 fields a row in date order: ELID, EmployeeID, ProjectID, ExpID, ELDescription, ELCost,
        ' ELMarkup, ELBillable, ELChgAmt, ELMemo, ELBilled, ELDate, TransactionID, ELUnits, ...,
        ' Reimbursable at 24.
        Assert.Equal(New String() {"<EL>", G & "2", "E2", "P1", "X2", "Hotel", "90", "0", "False", "90", "", "", CStr(#3/1/2008#), "", "1"}, fields.Skip(7).Take(15))
        Assert.Equal(New String() {G & "1", "E1", "P1", "X1", "Taxi", "12.5", "10", "True", "27.5", "", "", CStr(#3/2/2008#), "", "2"}, fields.Skip(41).Take(14))
        Assert.Equal(New String() {"False", "True", "<EL/>"}, {fields(8 + 24), fields(41 + 24), fields(74)})
        Assert.Equal(75, fields.Length)

        ' With a multiplier of 2 the costs double and the charges are worked out again; the
        ' entries have no taxes.
        Using New MessageBoxes
            ClickMenu("mnuSendEE")
            frmMainExpense.DefInstance.txtCurMul.Text = "2"
            frmMainExpense.DefInstance.cmdRefresh.PerformClick()
            fields = OneLine(SaveLater(frmMainExpense.DefInstance, ".el"))
            Assert.Equal(New String() {"180", "180", "25", "55"}, {fields(13), fields(16), fields(46), fields(49)})
            frmMainExpense.DefInstance.cmdclose.PerformClick()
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
            "INSERT INTO ProjectControl (ProjectControlID, ProjectID, ControlType, ControlID) VALUES ('" & G & "1', 'P1', 2, 'A1');" & _
            "INSERT INTO Activity (ActivityID, ActivityDescription, ActivityBillable) VALUES ('A1', 'Design', -1);" & _
            "INSERT INTO Expense (ExpID, ExpDescription, ExpBillable) VALUES ('X1', 'Taxi', -1);" & _
            "INSERT INTO TermsTable (TermID, Name) VALUES ('" & G & "2', 'Net 30');")
        Using boxes As New MessageBoxes
            OpenNavigator(file)
            ClickMenu("mnuSendEmployees")
            Dim form As frmMainUpdate = frmMainUpdate.DefInstance
            form.ChkSecurity.Checked = True
            For Each tab As String In {"Employee/Vendor", "Client List", "Project List", "Project Control", "Activity Codes", "Expense Codes", "Terms"}
                form.UltraTabControl1.Tabs(tab).Selected = True
                form.cmdRefresh.PerformClick()
            Next
            Assert.Equal(Enumerable.Repeat(" Selected Records = 1", 7), {form.lblempven.Text, form.lblClient.Text, form.LblProject.Text, form.lblProjctn.Text, form.LblActivity.Text, form.LblExpense.Text, form.lblTerms.Text})
            Assert.True(form.cmdSend.Enabled And form.cmdView.Enabled)

            Dim lines() As String = SaveLater(form, ".ot")
            Assert.Equal(New String() {"eUpdate", "1", "File Sent Using eTools Version " & gs_Version}, lines(0).Split(CChar(vbTab)).Take(3))
            Assert.Equal(New String() {"Using data from: " & gs_DBName, "", "END OF HEADER DATA"}, lines(0).Split(CChar(vbTab)).Skip(4))
            ' A line a section in the sender's order: its tag, the row (its ID first), the closing tag.
            Assert.Equal(New String() {"<EV> E1 53", "<S> 3 3", "<C> C1 34", "<P> P1 59", "<A> A1 17", "<E> X1 17", _
                                       "<PC> " & G & "1 4", "<TER> " & G & "2 3"}, Sections(lines))

            ' Sending clears the project counts, so the project tab is counted again first.
            form.UltraTabControl1.Tabs("Project List").Selected = True
            form.cmdRefresh.PerformClick()
            Assert.Equal(lines.Skip(1), MailNow(form, ".ot").Skip(1))
            Assert.Equal(gs_Project_CusLabels(0), form.UltraTabControl1.Tabs("Project List").Text.Trim())
            form.cmdclose.PerformClick()
            Assert.Equal(New String() {"Message", "Email Send Status"}, Captions(boxes))
        End Using
    End Sub

    <Fact>
    Public Sub TimeAndExpenseFiltersLeaveOutRows()
        Dim rows As String = "('" & G & "1', 'E1', 'P1', 'A1', '2008-03-02 00:00:00', -1, 0), " & _
            "('" & G & "2', 'E1', 'P1', 'A1', '2008-03-10 00:00:00', -1, -1), " & _
            "('" & G & "3', 'E1', 'P1', 'A1', '2008-03-11 00:00:00', -1, -1), " & _
            "('" & G & "4', 'E1', 'P1', 'A1', '2008-03-05 00:00:00', 0, -1), " & _
            "('" & G & "5', 'E10', 'P1', 'A1', '2008-03-05 00:00:00', -1, -1), " & _
            "('" & G & "6', 'E1', 'P2', 'A1', '2008-03-05 00:00:00', -1, -1), " & _
            "('" & G & "7', 'E1', 'P1', 'A2', '2008-03-05 00:00:00', -1, -1);"
        Dim file As String = MakeCompanyFile( _
            "INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDate, TEBill, TEFlag1) VALUES " & rows & _
            "INSERT INTO ExpenseLog (ELID, EmployeeID, ProjectID, ExpID, ELDate, ELBillable, ELFlag1) VALUES " & rows)
        Using boxes As New MessageBoxes
            OpenNavigator(file)
            ' From 3/2 to 3/10 (both ends in), employee, project and activity (expense) E1, P1, A1
            ' alone, billable: 1 and 2 are left; flag 1 as well leaves 2.
            For Each screen As String In {"mnuSendTE TEID Activity", "mnuSendEE ELID Expense"}
                Dim part() As String = screen.Split(" "c)
                ClickMenu(part(0))
                Dim form As Form = If(part(1) = "TEID", CType(frmMaintime.DefInstance, Form), frmMainExpense.DefInstance)
                Ctl(form, "optFromDate").Checked = True : Ctl(form, "cmbDate1").Value = #3/2/2008# : Ctl(form, "cmbDate2").Value = #3/10/2008#
                For Each range As String In {"Emp E1", "Proj P1", part(2) & " A1"}
                    Dim r() As String = range.Split(" "c)
                    Ctl(form, "optFrom" & r(0)).Checked = True : Ctl(form, "cmb" & r(0) & "1").Text = r(1) : Ctl(form, "cmb" & r(0) & "2").Text = r(1)
                Next
                Ctl(form, "chkBillable").Checked = True
                Assert.Equal(New String() {"1", "2"}, Viewed(form, part(1)))
                Ctl(form, "chkFlag1").Checked = True
                Assert.Equal(New String() {"2"}, Viewed(form, part(1)))
                Ctl(form, "cmdclose").PerformClick()
            Next
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub OtherDataRulesLeaveOutRows()
        Dim file As String = MakeCompanyFile( _
            "INSERT INTO Employee (EmployeeID, IsSub) VALUES ('E1', 0), ('V1', -1), ('V2', -1);" & _
            "INSERT INTO Client (ClientID) VALUES ('C1'), ('C2'), ('C3'), ('C4');" & _
            "INSERT INTO Activity (ActivityID, ActivityBillable) VALUES ('A1', -1), ('A2', 0);" & _
            "INSERT INTO ActivityGroup VALUES ('AG1', 'Office'), ('AG2', 'Field');" & _
            "INSERT INTO ActivityGroupDetail VALUES ('" & G & "3', 'A2', 'AG1'), ('" & G & "4', 'A1', 'AG2');" & _
            "INSERT INTO Expense (ExpID) VALUES ('X1');" & _
            "INSERT INTO ProjectControl (ProjectControlID, ProjectID, ControlType, ControlID) VALUES ('" & G & "5', 'P1', 2, 'A1'), ('" & G & "6', 'P1', 3, 'X1'), ('" & G & "7', 'P2', 2, 'A1');" & _
            "WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 102) INSERT INTO EmployeeProjectData (LineID, EmployeeID, ProjectID, ID, Units, IsExpense) " & _
            "SELECT printf('00000000-0000-0000-0000-%012d', i + 100), 'E1', 'P1', 'A1', 1, 0 FROM n;" & _
            "INSERT INTO EmployeeProjectData (LineID, EmployeeID, ProjectID, ID, Units, IsExpense) VALUES ('" & G & "8', 'E1', 'P1', 'X1', 2, -1), ('" & G & "9', 'E1', 'P2', 'A1', 3, 0);")
        Using boxes As New MessageBoxes
            OpenNavigator(file)
            ' Vendors only, V2 typed as the start alone; billable activities; expenses counted, then
            ' set to "Do not send"; clients counted, then C2 to C3 picked; project control of P1 for
            ' activities and expenses, with its 103 allocated items: the file follows the screen.
            ' The screen opens with "Both" remembered.
            gf_SaveRegSetting("ET90", "frmMainUpdate", "chkSaveEmailAddress", "1")
            gf_SaveRegSetting("ET90", "frmMainUpdate\EmployeeVendor", "OptBothEmpVen", "True")
            ClickMenu("mnuSendVendors")
            Dim form As frmMainUpdate = frmMainUpdate.DefInstance
            Assert.Equal(2, form.cmbProjctn1.Rows.Count)
            form.cmbemployee1.Text = "V2"
            GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.cmbemployee1, {EventArgs.Empty})
            form.cmdRefresh.PerformClick()
            form.UltraTabControl1.Tabs("Activity Codes").Selected = True
            form.OptActivityB.Checked = True
            form.cmdRefresh.PerformClick()
            form.UltraTabControl1.Tabs("Expense Codes").Selected = True
            form.cmdRefresh.PerformClick()
            Assert.Equal(" Selected Records = 1", form.LblExpense.Text)
            ClickBox(form.ChkExpense)
            form.UltraTabControl1.Tabs("Client List").Selected = True
            form.cmdRefresh.PerformClick()
            Assert.Equal(" Selected Records = 4", form.lblClient.Text)
            Pick(form.cmbclient1, "C2")
            Pick(form.cmbclient2, "C3")
            form.UltraTabControl1.Tabs("Project Control").Selected = True
            form.OptFromprojectctn.Checked = True : form.cmbProjctn1.Text = "P1" : form.cmbProjctn2.Text = "P1"
            form.ChkPCAct.Checked = True : form.ChkPCExp.Checked = True
            form.cmdRefresh.PerformClick()

            Dim lines() As String = SaveLater(form, ".ot")
            Assert.Equal(New String() {"<EV> V2 53", "<C> C2 68", "<A> A1 17", "<PC> " & G & "5 8"}, Sections(lines))
            Assert.Equal("C3", lines(2).Split(CChar(vbTab))(2 + 34))
            Dim pc() As String = lines(4).Split(CChar(vbTab))
            Assert.Equal(103 * 6, Array.IndexOf(pc, "<AI/>") - Array.IndexOf(pc, "<AI>") - 1)

            ' Employees picked in the navigator while the screen is open: the vendors' query is not
            ' sent for them. Vendors again with "Do not send Vendor List" ticked: none are sent.
            ClickMenu("mnuSendEmployees")
            form.UltraTabControl1.Tabs("Client List").Selected = True
            ClickBox(form.chkSkipEmail)
            Assert.DoesNotContain(Sections(SaveLater(form, ".ot")), Function(t) t.StartsWith("<EV>"))
            ClickMenu("mnuSendVendors")
            ClickBox(form.chkVendor)
            form.UltraTabControl1.Tabs("Client List").Selected = True
            form.cmdRefresh.PerformClick()
            ' Addresses ticked after Refresh: the clients go with them.
            ClickBox(form.ChkClientAddress)
            ClickBox(form.chkSkipEmail)
            lines = SaveLater(form, ".ot")
            Assert.Equal(New String() {"<C> C2 68", "<A> A1 17", "<PC> " & G & "5 8"}, Sections(lines))

            ' Activity groups: AG2 picked after Refresh and sent at once is the group that goes.
            form.UltraTabControl1.Tabs("Activity Codes").Selected = True
            form.optActiivtyGrp.PerformClick()
            form.cmdRefresh.PerformClick()
            Pick(form.cmbActivityGrp1, "AG2")
            Pick(form.cmbActivityGrp2, "AG2")
            ClickBox(form.chkSkipEmail)
            lines = SaveLater(form, ".ot")
            Assert.Equal("<AG>" & vbTab & "AG2" & vbTab & "Field" & vbTab & "<AG/>", lines(2))

            ' Vendor groups after a state range: the range does not reach the group query.
            form.UltraTabControl1.Tabs("Employee/Vendor").Selected = True
            ClickBox(form.chkVendor)
            form.OptFromStateEmp.Checked = True
            form.OptVenGrp.PerformClick()
            form.cmdRefresh.PerformClick()
            form.chkSaveEmailAddress.Checked = False
            form.cmdclose.PerformClick()
            Assert.Equal(New String() {"Message", "Message", "Message", "Message"}, Captions(boxes))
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

    ''' <summary>
    ''' Opens the time or expense screen from the menu on the file; Refresh and View find rows 2
    ''' and 1; Email Later saves the file, Send mails the same file but for its send time. Returns
    ''' the saved file's fields, having checked its header.
    ''' </summary>
    Private Function SaveAndMail(ByVal file As String, ByVal menu As String, ByVal id As String, ByVal tag As String, ByVal ext As String) As String()
        Using boxes As New MessageBoxes
            OpenNavigator(file)
            ClickMenu(menu)
            Dim form As Form = If(ext = ".te", CType(frmMaintime.DefInstance, Form), frmMainExpense.DefInstance)
            ' The status bar names the file; a path over 70 characters is shortened to its start and its name.
            Assert.EndsWith("(" & If(file.Length > 70, file.Substring(0, 17) & ".../company.mdb", file) & ")", frmNavigator.DefInstance.StatusStrip1.Items(0).Text)
            Assert.Equal(New String() {"2", "1"}, Viewed(form, id))
            Assert.Equal(" Selected Records = 2", Ctl(form, "Label10").Text)
            Dim fields() As String = OneLine(SaveLater(form, ext))
            Assert.Equal(New String() {tag, "2", "File Sent Using eTools Version " & gs_Version, "Using data from: " & gs_DBName, "Date range = All ", "END OF HEADER DATA"}, _
                         fields.Take(7).Where(Function(f, i) i <> 3))
            Assert.Equal(fields.Skip(4), OneLine(MailNow(form, ext)).Skip(4))
            Assert.Equal(New String() {"Message", "Email Send Status"}, Captions(boxes))
            Return fields
        End Using
    End Function

    ''' <summary>Picks the navigator's menu item with the tool key, as its ToolClick does.</summary>
    Private Sub ClickMenu(ByVal key As String)
        Dim nav As frmNavigator = frmNavigator.DefInstance
        GetType(frmNavigator).GetMethod("UltraToolbarsManager1_ToolClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(nav, _
            {nav.UltraToolbarsManager1, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(nav.UltraToolbarsManager1.Tools(key))})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Clicks Refresh, then View; returns the last digit of the ID of each row the view shows.
    ''' </summary>
    Private Function Viewed(ByVal form As Form, ByVal id As String) As String()
        Ctl(form, "cmdRefresh").PerformClick()
        Ctl(form, "cmdView").PerformClick()
        Dim table As DataTable = CType(frmViewGrid.DefInstance.Grid_data.DataSource, DataTable)
        Return table.Rows.Cast(Of DataRow)().Select(Function(r) r(id).ToString().Substring(35)).ToArray()
    End Function

    ''' <summary>Picks the row with the text from the combo's list.</summary>
    Private Sub Pick(ByVal combo As Infragistics.Win.UltraWinGrid.UltraCombo, ByVal text As String)
        combo.Text = text
        combo.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.Dropdown)
        combo.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.CloseDropdown)
    End Sub

    ''' <summary>The form's control of that name, for the steps the three screens share.</summary>
    Private Function Ctl(ByVal form As Form, ByVal name As String) As Object
        Return form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>A click on a check box: it toggles and raises Click.</summary>
    Private Sub ClickBox(ByVal box As CheckBox)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Ticks Email Later and clicks Save, choosing a new folder in the folder dialog; returns the
    ''' lines of the one file saved there.
    ''' </summary>
    Private Function SaveLater(ByVal form As Form, ByVal ext As String) As String()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "etools-" & Guid.NewGuid().ToString("N"))).FullName
        ClickBox(Ctl(form, "chkSkipEmail"))
        Assert.Equal("&Save", Ctl(form, "cmdSend").Text)
        Using New FolderAnswer(folder)
            Ctl(form, "cmdSend").PerformClick()
        End Using
        Dim file As String = Assert.Single(Directory.GetFiles(folder))
        Assert.EndsWith(ext, file)
        Dim lines() As String = IO.File.ReadAllLines(file)
        Directory.Delete(folder, True)
        Return lines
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
    Private Function MailNow(ByVal form As Form, ByVal ext As String) As String()
        ClickBox(Ctl(form, "chkSkipEmail"))
        Ctl(form, "Txt_From").Text = "office@example.com"
        Ctl(form, "txt_To").Text = "field@example.com"
        Ctl(form, "Txt_Subj").Text = "Week 10"
        smtp.Configure()
        Dim before As Integer = Directory.GetFiles(AppPath, "*" & ext).Length
        Ctl(form, "cmdSend").PerformClick()
        ' The file is written beside the program, mailed, and deleted.
        Assert.Equal(before, Directory.GetFiles(AppPath, "*" & ext).Length)
        Assert.Matches("(?m)^Subject: Week 10\r?$", smtp.OnlyMail())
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

    ''' <summary>The text of the one mail received since Configure.</summary>
    Public Function OnlyMail() As String
        Return IO.File.ReadAllText(Assert.Single(Directory.GetFiles(Path.Combine(maildir, "new"))))
    End Function

    ''' <summary>The text of the one attachment (named *ext) of the one mail received since Configure.</summary>
    Public Function OnlyAttachment(ByVal ext As String) As String
        Dim text As String = OnlyMail()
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
