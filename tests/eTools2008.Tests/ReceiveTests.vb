Imports System.Linq
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The receive screen, opened from the navigator's menu: files written by the send screens from one
''' company file are received into another under the Rules tab's choices; its settings are kept;
''' Download mail reaches the POP3 library.
''' </summary>
Public Class ReceiveTests
    ''' <summary>
    ''' Prefix for record IDs: each test appends a two-digit suffix to make distinct IDs. The prefix
    ''' is 34 characters long, so substr(ID, 35) in a query yields just that suffix.
    ''' </summary>
    Private Const G As String = "00000000-0000-0000-0000-0000000000"
    ''' <summary>
    ''' Private instance members, used by reflection below to reach the navigator's timer state and
    ''' tick handler, a protected OnClick, and a dialog's owner field.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Sends two time entries through the navigator's send-time screen and receives the saved file
    ''' into a company file that holds only the project. The entries, the activities and employees
    ''' they name all arrive, and the file gets the imported mark.
    ''' </summary>
    <Fact>
    Public Sub TimeEntriesArrive()
        ' A fresh folder per test, so the receive screen's list shows only this test's files.
        Dim inbox As String = NewFolder()
        ' Entry 2 has no actual hours (aHours), which the negative-hours check once took for an error.
        Dim sender As String = MakeCompanyFile( _
            "INSERT INTO Project (ProjectID, ClientID) VALUES ('P1', 'C1');" & _
            "INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEHours, TEDescription, TEDate, TEBill, TEBillRate, TEMemo, TEFlag2, aHours) VALUES " & _
            "('" & G & "01', 'E1', 'P1', 'A1', 2.5, 'Design', '2008-03-02 00:00:00', -1, 80, 'Memo one', -1, 2.5), " & _
            "('" & G & "02', 'E2', 'P1', 'A2', 1, 'Review', '2008-03-01 00:00:00', 0, NULL, NULL, 0, NULL);")
        ' The receiver has project P1 but no activities or employees, so A1, A2, E1 and E2 can
        ' come only from the received file.
        Dim receiver As String = MakeCompanyFile("INSERT INTO Project (ProjectID) VALUES ('P1');")
        ' Message boxes raised inside this block are recorded in the helper's Texts and answered
        ' No.
        Using New MessageBoxes(DialogResult.No)
            OpenNavigator(sender)
            ClickMenu("mnuSendTE")
            ' The send screen writes its file into the inbox; the path returned is the renamed
            ' file.
            Dim sent As String = SaveLater(frmMaintime.DefInstance, inbox)

            ' The activities and employees missing are added.
            OpenNavigator(receiver)
            Dim screen As frmeToolsReceive = OpenReceive(inbox)
            ReceiveFiles(screen, sent)
            ' Rows are ordered by TEDate, so entry 02 (March 1) comes before entry 01 (March 2).
            ' NULL columns show as empty fields between the bars, and a whole number of hours
            ' shows as 1.0.
            Assert.Equal(String.Join(vbLf, G & "02|E2|P1|A2|1.0|Review|2008-03-01 00:00:00|0|||0|", _
                                     G & "01|E1|P1|A1|2.5|Design|2008-03-02 00:00:00|-1|80.0|Memo one|-1|2.5", "A1", "A2", "E1", "E2"), _
                         RunSql(receiver, "SELECT TEID, EmployeeID, ProjectID, ActivityID, TEHours, TEDescription, TEDate, TEBill, TEBillRate, TEMemo, TEFlag2, aHours FROM TimeEntry ORDER BY TEDate;" & _
                                          "SELECT ActivityID FROM Activity; SELECT EmployeeID FROM Employee ORDER BY 1;"))
            ' Receiving appends this mark to the file itself, which is what makes a second receive
            ' of it refused, as the duplicate-rules test checks.
            Assert.EndsWith("FILE PREVIOUSLY IMPORTED", IO.File.ReadAllText(sent))
            screen.cmdClose.PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' Sends two expense entries and receives them into an empty company file with the copy-project
    ''' rule chosen. The entries, the copied project, and the employees and expense codes they name
    ''' are expected.
    ''' </summary>
    <Fact>
    Public Sub ExpenseEntriesArrive()
        Dim inbox As String = NewFolder()
        Dim sender As String = MakeCompanyFile( _
            "INSERT INTO ExpenseLog (ELID, EmployeeID, ProjectID, ExpID, ELDescription, ELCost, ELMarkup, ELBillable, ELChgAmt, ELDate, ELUnits, Reimbursable) VALUES " & _
            "('" & G & "01', 'E1', 'P1', 'X1', 'Taxi', 12.5, 10, -1, 27.5, '2008-03-02 00:00:00', 2, -1), " & _
            "('" & G & "02', 'E2', 'P1', 'X2', 'Hotel', 90, 0, 0, 90, '2008-03-01 00:00:00', 1, 0);")
        ' Empty receiver: project P1 is missing, so the expense rule chosen below decides whether
        ' the entries can land.
        Dim receiver As String = MakeCompanyFile()
        Using New MessageBoxes(DialogResult.No)
            OpenNavigator(sender)
            ClickMenu("mnuSendEE")
            Dim sent As String = SaveLater(frmMainExpense.DefInstance, inbox)

            ' An expense entry names no client: the missing project is copied under the ETIME client.
            OpenNavigator(receiver)
            Dim screen As frmeToolsReceive = OpenReceive(inbox)
            ' Copy rule for expense entries whose project is missing.
            screen.optELCopy.PerformClick()
            ReceiveFiles(screen, sent)
            ' The project row shows P1 created with client ETIME and employee E2, as the assertion
            ' requires.
            Assert.Equal(String.Join(vbLf, G & "02|E2|P1|X2|Hotel|90.0|0.0|0|90.0|2008-03-01 00:00:00|1.0|0", _
                                     G & "01|E1|P1|X1|Taxi|12.5|10.0|-1|27.5|2008-03-02 00:00:00|2.0|-1", "P1|ETIME|E2", "E1", "E2", "X1", "X2"), _
                         RunSql(receiver, "SELECT ELID, EmployeeID, ProjectID, ExpID, ELDescription, ELCost, ELMarkup, ELBillable, ELChgAmt, ELDate, ELUnits, Reimbursable FROM ExpenseLog ORDER BY ELDate;" & _
                                          "SELECT ProjectID, ClientID, EmployeeID FROM Project; SELECT EmployeeID FROM Employee; SELECT ExpID FROM Expense;"))
            Assert.EndsWith("FILE PREVIOUSLY IMPORTED", IO.File.ReadAllText(sent))
            screen.cmdClose.PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' Sends every kind of record from the update screen twice, first as single records and then as
    ''' groups. Both files are received together, and then the first is received again with client
    ''' overwrite on.
    ''' </summary>
    <Fact>
    Public Sub OtherDataArrives()
        Dim inbox As String = NewFolder()
        ' One record in each table the update screen can send, linked by ID so the joins in the
        ' query below find them; single quotes in names are doubled for SQL.
        Dim sender As String = MakeCompanyFile( _
            "INSERT INTO Employee (EmployeeID, EmpFName, EmpCostRate) VALUES ('E1', 'Ann', 12.5);" & _
            "INSERT INTO SecurityTable VALUES (3, 'E1', 'RW');" & _
            "INSERT INTO EmployeeGroup (EGID, EGName) VALUES ('EG1', 'Staff');" & _
            "INSERT INTO EmployeeGroupDetail (EGDetailID, EmployeeID, EGID) VALUES ('" & G & "01', 'E1', 'EG1');" & _
            "INSERT INTO TermsTable VALUES ('" & G & "02', 'Net 30', '30');" & _
            "INSERT INTO Client (ClientID, ClientCompany, TermID, ClientMemo, MainServiceTax) VALUES ('C1', 'Acme', '" & G & "02', 'Ann''s client', 0);" & _
            "INSERT INTO ClientContact (CliConID, ClientID, CliConLName) VALUES ('CC1', 'C1', 'Day');" & _
            "INSERT INTO Project (ProjectID, ClientID, ProjectStatus, FSID, FSExpID, BudgetID, ProjectMemo) VALUES ('P1', 'C1', 'Active', 'FS1', 'EFS1', 'B1', 'O''Neil''s');" & _
            "INSERT INTO FeeSchedule (FSID, FSName) VALUES ('FS1', 'Standard');" & _
            "INSERT INTO FeeScheduleDetail (FSCounter, FSID, ActivityID) VALUES ('" & G & "03', 'FS1', 'A1');" & _
            "INSERT INTO FeeScheduleExp (FSExpID, FSName) VALUES ('EFS1', 'Costs');" & _
            "INSERT INTO FeeScheduleDetailExp (FSCounter, FSExpID, ExpID) VALUES ('" & G & "04', 'EFS1', 'X1');" & _
            "INSERT INTO Budget (BudgetID, BudgetGroupDesc) VALUES ('B1', 'Phase one');" & _
            "INSERT INTO BudgetActivity (BAID, BudgetID, ActivityID) VALUES ('" & G & "05', 'B1', 'A1');" & _
            "INSERT INTO BudgetExpense (BEID, BudgetID, ExpID) VALUES ('" & G & "06', 'B1', 'X1');" & _
            "INSERT INTO ProjectControl (ProjectControlID, ProjectID, ControlType, ControlID) VALUES ('" & G & "07', 'P1', 2, 'A1');" & _
            "INSERT INTO EmployeeProjectData (LineID, EmployeeID, ProjectID, ID, Units) VALUES ('" & G & "08', 'E1', 'P1', 'A1', 3);" & _
            "INSERT INTO Activity (ActivityID, ActivityDescription) VALUES ('A1', 'Design');" & _
            "INSERT INTO ActivityGroup VALUES ('AG1', 'Work');" & _
            "INSERT INTO ActivityGroupDetail VALUES ('" & G & "09', 'A1', 'AG1');" & _
            "INSERT INTO Expense (ExpID, ExpDescription) VALUES ('X1', 'Taxi');" & _
            "INSERT INTO ExpenseGroup VALUES ('XG1', 'Travel');" & _
            "INSERT INTO ExpenseGroupDetail VALUES ('" & G & "10', 'X1', 'XG1');")
        Dim receiver As String = MakeCompanyFile()
        ' Collects the two saved update files, single-record one first.
        Dim files As New List(Of String)
        Using New MessageBoxes(DialogResult.No)
            ' Every tab with every option, once with single records and once with groups.
            OpenNavigator(sender)
            ' False first, then True: the second pass also ticks the three group options.
            For Each groups As Boolean In {False, True}
                ClickMenu("mnuSendEmployees")
                Dim form As frmMainUpdate = frmMainUpdate.DefInstance
                form.ChkSecurity.Checked = True : form.ChkClientContact.Checked = True
                form.ChkFSPR.Checked = True : form.ChkESPR.Checked = True : form.ChkBPR.Checked = True
                ' In a single-line If, every colon-separated statement after Then is conditional,
                ' so all three group options are set only on the second pass.
                If groups Then form.OptEmpGrp.Checked = True : form.optActiivtyGrp.Checked = True : form.optExpenseGrp.Checked = True
                ' Each tab is selected and refreshed in turn so its records are gathered before
                ' saving.
                For Each tab As String In {"Employee/Vendor", "Client List", "Project List", "Project Control", "Activity Codes", "Expense Codes", "Terms"}
                    form.UltraTabControl1.Tabs(tab).Selected = True
                    form.cmdRefresh.PerformClick()
                Next
                ' Only one Save is made per pass, after all tabs are refreshed, so each pass
                ' yields one file holding every tab's data.
                files.Add(SaveLater(form, inbox))
                ' Closing the screen lets the next pass open a fresh one through the menu.
                form.cmdclose.PerformClick()
            Next

            ' Both files at once; what the second repeats is asked about and kept (No).
            Dim first As String = IO.File.ReadAllText(files(0))
            ' Switches the navigator to the receiver before opening the receive screen, so the
            ' data lands there.
            OpenNavigator(receiver)
            Dim screen As frmeToolsReceive = OpenReceive(inbox)
            ' Both files are selected in one receive; the second repeats every record of the
            ' first.
            ReceiveFiles(screen, files.ToArray())
            Dim query As String = "SELECT EmpFName, EmpCostRate FROM Employee; SELECT * FROM SecurityTable;" & _
                "SELECT EGName, EmployeeID FROM EmployeeGroup JOIN EmployeeGroupDetail USING (EGID);" & _
                "SELECT ClientCompany, Name, ClientMemo, MainServiceTax FROM Client JOIN TermsTable USING (TermID); SELECT ClientID, CliConLName FROM ClientContact;" & _
                "SELECT ClientID, FSID, FSExpID, BudgetID, ProjectMemo FROM Project; SELECT FSName, ActivityID FROM FeeSchedule JOIN FeeScheduleDetail USING (FSID);" & _
                "SELECT FSName, ExpID FROM FeeScheduleExp JOIN FeeScheduleDetailExp USING (FSExpID);" & _
                "SELECT BudgetGroupDesc, ActivityID, ExpID FROM Budget JOIN BudgetActivity USING (BudgetID) JOIN BudgetExpense USING (BudgetID);" & _
                "SELECT ControlID FROM ProjectControl; SELECT Units FROM EmployeeProjectData; SELECT ActivityDescription FROM Activity;" & _
                "SELECT AGDesc, ActivityID FROM ActivityGroup JOIN ActivityGroupDetail USING (AGID); SELECT ExpDescription FROM Expense;" & _
                "SELECT XGName, ExpID FROM ExpenseGroup JOIN ExpenseGroupDetail USING (XGID);"
            ' One row per table proves the repeated records were not added twice. The expected
            ' values also show quotes and numbers surviving the round trip, such as 3 units
            ' reading back as 3.0.
            Assert.Equal(String.Join(vbLf, "Ann|12.5", "3|E1|RW", "Staff|E1", "Acme|Net 30|Ann's client|0.0", "C1|Day", "C1|FS1|EFS1|B1|O'Neil's", "Standard|A1", "Costs|X1", _
                                     "Phase one|A1|X1", "A1", "3.0", "Design", "Work|A1", "Taxi", "Travel|X1"), RunSql(receiver, query))
            ' Each of the two files carries the mark after the single receive.
            Assert.True(files.All(Function(f) IO.File.ReadAllText(f).EndsWith("FILE PREVIOUSLY IMPORTED")))

            ' Overwritten by a file sent without addresses, a client keeps its address.
            RunSql(receiver, "UPDATE Client SET ClientStreet = '1 Main St';")
            ' Restores the first file's text as it was before receiving, stripping the mark so it
            ' can be received again.
            IO.File.WriteAllText(files(0), first)
            ' Client rule: overwrite existing clients.
            screen.OptClientO.Checked = True
            ReceiveFiles(screen, files(0))
            ' The street set just before survives the overwrite, since the file carries no
            ' address.
            Assert.Equal("Acme|1 Main St", RunSql(receiver, "SELECT ClientCompany, ClientStreet FROM Client;"))
            screen.cmdClose.PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the time-entry duplicate and missing-project rules through their three combinations on
    ''' the same file. It also covers refusal of a marked file, corrupt files and their deletion,
    ''' and a project-control-only file with allocated items.
    ''' </summary>
    <Fact>
    Public Sub DuplicateAndMissingProjectRulesTwiceAndCorrupt()
        Dim inbox As String = NewFolder()
        ' Entry 1 is on project P1, which the receiver holds with an older entry 1; entry 2 is on
        ' P2, which it lacks.
        Dim sender As String = MakeCompanyFile( _
            "INSERT INTO Project (ProjectID, ClientID) VALUES ('P1', 'C1'), ('P2', 'C2');" & _
            "INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDescription, TEDate, aHours) VALUES " & _
            "('" & G & "01', 'E1', 'P1', 'A1', 'Design', '2008-03-01 00:00:00', 1), ('" & G & "02', 'E1', 'P2', 'A1', 'Review', '2008-03-02 00:00:00', 1);")
        ' The receiver already holds entry 01 on P1 with description Old and has no P2.
        Dim receiver As String = MakeCompanyFile( _
            "INSERT INTO Project (ProjectID, ClientID) VALUES ('P1', 'C1');" & _
            "INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDescription) VALUES ('" & G & "01', 'E1', 'P1', 'A1', 'Old');")
        ' The first column is 0 for the entry whose ID ends in 01 and 1 for any other. Entries
        ' inserted as new copies are thus told apart from the original without showing their
        ' generated IDs.
        Dim entries As String = "SELECT TEID <> '" & G & "01', ProjectID, TEDescription FROM TimeEntry ORDER BY 1, 2;"
        Using boxes As New MessageBoxes(DialogResult.No)
            OpenNavigator(sender)
            ClickMenu("mnuSendTE")
            Dim sent As String = SaveLater(frmMaintime.DefInstance, inbox)
            ' The unmarked text, written back before each later receive so the same file can be
            ' received again.
            Dim text As String = IO.File.ReadAllText(sent)

            ' Duplicates skipped; entries of missing projects not received.
            OpenNavigator(receiver)
            Dim screen As frmeToolsReceive = OpenReceive(inbox)
            ' Skipping duplicates disables the overwrite choice, as the next assertion checks.
            screen.chkTEDupe.Checked = True
            Assert.False(screen.chkDupeTEoverwrite.Enabled)
            screen.optTENoCopy.PerformClick()
            ReceiveFiles(screen, sent)
            ' Only the old row remains: entry 01 was skipped as a duplicate, and entry 02 was
            ' dropped because P2 is missing and not copied.
            Assert.Equal("0|P1|Old", RunSql(receiver, entries))
            ' The preview reports the skipped duplicate.
            Assert.Contains("Dupe Time Entry Record Found at 0  --  Ignored!", screen.txtPreview.Text)
            Assert.Contains(boxes.Texts, Function(t) t.Contains("Project does not exist."))

            ' Duplicates overwritten; the missing project asked for, and refused.
            IO.File.WriteAllText(sent, text)
            ' Unticking skip re-enables the overwrite choice.
            screen.chkTEDupe.Checked = False
            Assert.True(screen.chkDupeTEoverwrite.Enabled)
            screen.chkDupeTEoverwrite.PerformClick()
            ' Ask rule: the question about P2 is answered No, so its entry is again not received.
            screen.optTEAskCopy.PerformClick()
            ReceiveFiles(screen, sent)
            ' Entry 01 now has the sender's description; P2's entry is still absent.
            Assert.Equal("0|P1|Design", RunSql(receiver, entries))
            Assert.Contains(boxes.Texts, Function(t) t.StartsWith("New Project: ") And t.Contains("does not exist in your database: P2"))

            ' Duplicates inserted as new entries; the missing project copied with its client.
            IO.File.WriteAllText(sent, text)
            ' Duplicates go in as new entries under fresh IDs.
            screen.chkDupeTENew.PerformClick()
            screen.optTECopy.PerformClick()
            ReceiveFiles(screen, sent)
            ' The overwritten 01 stays and a new-ID copy of it is added. P2's entry arrives, and
            ' P2 is copied with client C2 from the sender.
            Assert.Equal(String.Join(vbLf, "0|P1|Design", "1|P1|Design", "1|P2|Review", "P1|C1", "P2|C2"), _
                         RunSql(receiver, entries & "SELECT ProjectID, ClientID FROM Project;"))

            ' The file now carries the mark: it is refused.
            boxes.Texts.Clear()
            ' The previous receive marked the file, so this one is refused.
            ReceiveFiles(screen, sent)
            ' The refusal is the only message, and it names the file.
            Assert.Equal({"Message: The file " & Path.GetFileName(sent) & " has already been received into a database." & vbCrLf & "It is not received again."}, boxes.Texts)
            ' Still the three entries from before: nothing was received.
            Assert.Equal(3, CInt(RunSql(receiver, "SELECT COUNT(*) FROM TimeEntry;")))

            ' Files without their data are reported, in the preview and on receiving.
            IO.File.WriteAllText(Path.Combine(inbox, "bad.te"), "eTime" & vbTab & "1")
            ' The header ends but no record follows.
            IO.File.WriteAllText(Path.Combine(inbox, "bad.ot"), "eUpdate" & vbTab & "1" & vbTab & "END OF HEADER DATA" & vbCrLf)
            boxes.Texts.Clear()
            ' Each bad file is received alone; the preview shows the same corrupt notice for both.
            For Each bad As String In {"bad.te", "bad.ot"}
                ReceiveFiles(screen, bad)
                Assert.Equal("Corrupt File! Please delete...", screen.txtPreview.Text)
            Next
            ' The two kinds of file report differently worded messages, time-entry file first.
            Assert.Equal({"Message: The attachment did not have valid data!", "Message: The attachment did not have any valid data!"}, boxes.Texts)

            ' Both selected and deleted, the question answered Yes.
            boxes.Answer = DialogResult.Yes
            ' The list allows several selections; both bad files are selected for one delete.
            screen.File1.SetSelected(screen.File1.Items.IndexOf("bad.te"), True)
            screen.File1.SetSelected(screen.File1.Items.IndexOf("bad.ot"), True)
            ' Delete asks first; the Yes answer lets it remove the files.
            screen.cmdDelete.PerformClick()
            ' Or evaluates both checks, so the assertion fails if either file remains.
            Assert.False(IO.File.Exists(Path.Combine(inbox, "bad.te")) Or IO.File.Exists(Path.Combine(inbox, "bad.ot")))

            ' A file of project control alone is received and marked, not called corrupt.
            Dim pc As String = Path.Combine(inbox, "pc.ot")
            ' Header line, then a tab-separated <PC> block of one record: ID, project, control
            ' type, control ID, closed by <PC/>.
            IO.File.WriteAllText(pc, "eUpdate" & vbTab & "1" & vbTab & "END OF HEADER DATA" & vbCrLf & vbTab & "<PC>" & vbTab & G & "07" & vbTab & "P1" & vbTab & "2" & vbTab & "A1" & vbTab & "<PC/>")
            boxes.Texts.Clear()
            boxes.Answer = DialogResult.No
            ReceiveFiles(screen, pc)
            ' The record arrives even though no other data is in the file.
            Assert.Equal("A1", RunSql(receiver, "SELECT ControlID FROM ProjectControl;"))
            ' The mark is appended as with any received file.
            Assert.EndsWith("FILE PREVIOUSLY IMPORTED", IO.File.ReadAllText(pc))
            ' None of the corrupt-file messages was raised.
            Assert.DoesNotContain(boxes.Texts, Function(t) t.Contains("valid data"))

            ' Records without a control type, one a duplicate, overwritten and added (Yes); the
            ' missing activity A8 added; an allocated item overwritten whole, one without units added.
            RunSql(receiver, "INSERT INTO EmployeeProjectData (LineID, EmployeeID, ProjectID, ID, Units) VALUES ('" & G & "13', 'E1', 'P1', 'A1', 3);")
            IO.File.WriteAllText(pc, "eUpdate" & vbTab & "1" & vbTab & "END OF HEADER DATA" & vbCrLf & vbTab & "<PC>" & vbTab & String.Join(vbTab, G & "07", "P1", "", "A9", G & "11", "P1", "", "X9", G & "12", "P1", "2", "A8") & _
                                   vbTab & "<PC/>" & vbTab & "<AI>" & vbTab & String.Join(vbTab, G & "13", "E2", "P1", "X1", "5", "True", G & "14", "E1", "P1", "A1", "", "False") & vbTab & "<AI/>")
            ' Questions raised by this receive are answered Yes.
            boxes.Answer = DialogResult.Yes
            ReceiveFiles(screen, pc)
            Assert.Equal(String.Join(vbLf, "07|2|A9", "11||X9", "12|2|A8", "A8|", "E2|P1|X1|5.0|-1", "E1|P1|A1||0"), _
                         RunSql(receiver, "SELECT substr(ProjectControlID, 35), ControlType, ControlID FROM ProjectControl ORDER BY 1;" & _
                                          "SELECT ActivityCode, ActivitySub FROM Activity WHERE ActivityID = 'A8'; SELECT EmployeeID, ProjectID, ID, Units, IsExpense FROM EmployeeProjectData ORDER BY LineID;"))
            screen.cmdClose.PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' Sets download settings and two receive rules, saves them, and reopens the navigator and
    ''' screen through another menu item to check that every value reads back.
    ''' </summary>
    <Fact>
    Public Sub SettingsAndRulesSurviveARestart()
        Dim file As String = MakeCompanyFile()
        Dim folder As String = Path.Combine(NewFolder(), "attachments")
        Using boxes As New MessageBoxes(DialogResult.No)
            OpenNavigator(file)
            ClickMenu("mnuDownloadSettings")
            ' The settings menu item opens the receive screen.
            Dim screen As frmeToolsReceive = frmeToolsReceive.DefInstance
            ' No reminder: a tick would download in the tests after this one.
            screen.ChkMinutes.Checked = False
            screen.txtnotifymin.Text = "15"
            screen.ChkDelete2.Checked = False
            screen.chkAutoUpdate.Checked = True
            ' The folder chosen is created.
            ChooseFolder(folder, AddressOf screen.cmdCreate.PerformClick)
            Assert.True(Directory.Exists(folder))
            ' Saved before switching to the Rules tab; the rules are then changed by their option
            ' clicks alone.
            screen.cmdSaveSettings.PerformClick()
            screen.UltraTabControl1.Tabs("Rules").Selected = True
            screen.OptCliConO.PerformClick()
            screen.optELAskCopy.PerformClick()
            screen.Close()

            ' A new navigator and screen read them back.
            frmNavigator.DefInstance.Dispose()
            ' A new navigator instance on the same company file, so the values must come from
            ' storage rather than the old screen.
            OpenNavigator(file)
            ClickMenu("mnuReceiveRules")
            screen = frmeToolsReceive.DefInstance
            ' The folder chosen fills both the auto-download folder box and the file list's path.
            Assert.Equal({"15", folder, folder}, {screen.txtnotifymin.Text, screen.txtAutoFolder.Text, screen.File1.Path})
            ' Includes boxes the test never set, chkfollocation and ChkDelete, which must read
            ' back ticked.
            Assert.Equal({True, False, True, True, False, True, True}, {screen.chkfollocation.Checked, screen.ChkDelete2.Checked, screen.ChkDelete.Checked, _
                                                                       screen.chkAutoUpdate.Checked, screen.ChkMinutes.Checked, screen.OptCliConO.Checked, screen.optELAskCopy.Checked})
            screen.Close()
            ' Neither saving nor reloading raised any message.
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' Points the POP3 settings at a loopback server and starts a download four ways: the menu
    ''' item, the screen's button, and two reminder-timer ticks. Each reports the library's error in
    ''' a box, and both windows stay open.
    ''' </summary>
    <Fact>
    Public Sub DownloadMailShowsTheLibrarysRefusalAndGoesOn()
        ' Settings are kept in the registry under the ET90 key; the POP3 server is the local
        ' machine.
        gf_SaveRegSetting("ET90", "frmEmailSettings", "POPServer", "127.0.0.1")
        gf_SaveRegSetting("ET90", "frmEmailSettings", "POPUserName", "field@example.com")
        ' The password is stored encrypted with the program's own routine.
        gf_SaveRegSetting("ET90", "frmEmailSettings", "POPUserPassword", DoEncrypt("secret"))
        ' Neither on nor off: a tick goes on to the minutes, and no navigator starts the timer.
        gf_SaveRegSetting("ET90", "FrmStartUp", "DOWNLOAD_DAILY", "")
        ' AskMe off, so a tick goes to downloading rather than asking first.
        gf_SaveRegSetting("ET90", "GENERAL", "AskMe", "0")
        ' Error boxes are answered OK and recorded.
        Using boxes As New MessageBoxes(DialogResult.OK)
            OpenNavigator(MakeCompanyFile())
            Dim navigator As frmNavigator = frmNavigator.DefInstance
            ' The menu item, the screen's button, and the reminder timer once an interval has passed,
            ' twice.
            ClickMenu("mnuDownloademail")
            ' The download runs on another thread, so the box is waited for rather than checked at
            ' once.
            WaitForBoxes(boxes, 1)
            ClickMenu("mnuReceiveEmail")
            ' The button starts a second download from the receive screen.
            frmeToolsReceive.DefInstance.btndownloadmail.PerformClick()
            WaitForBoxes(boxes, 2)
            For Each n As Integer In {3, 4}
                ' Setting the navigator's private last-query time two hours back makes the
                ' reminder interval count as passed.
                GetType(frmNavigator).GetField("fv_lastQueryTime", Hidden).SetValue(navigator, Now.AddHours(-2))
                ' Calls the private tick handler directly, since the timer itself is not started
                ' in this test.
                GetType(frmNavigator).GetMethod("tmrTC_Tick", Hidden).Invoke(navigator, {navigator.tmrTC, EventArgs.Empty})
                WaitForBoxes(boxes, n)
            Next
            ' All four attempts end in the same library error.
            Assert.All(boxes.Texts, Sub(t) Assert.StartsWith("Download Error...: Value cannot be null.", t))
            ' Both windows stay open after the errors.
            Assert.True(navigator.Visible And frmeToolsReceive.DefInstance.Visible)
            frmeToolsReceive.DefInstance.cmdClose.PerformClick()
        End Using
    End Sub

    ' ---- helpers ----

    Private Shared Function NewFolder() As String
        ' GUID in N format: 32 hex digits without dashes, so every call gets a new, empty folder.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "etools-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Opens the navigator on the file as Sub main goes on after the licence check.</summary>
    Private Sub OpenNavigator(ByVal file As String)
        ' The company file is opened before the navigator is shown.
        OpenCompanyFile(file)
        ' The version is read from the file version of the assembly holding the navigator.
        gs_Version = FileVersionInfo.GetVersionInfo(GetType(frmNavigator).Assembly.Location).FileVersion
        frmNavigator.DefInstance.Show()
        ' The program's folder, where the Misc images are.
        AppPath = Path.GetDirectoryName(GetType(frmNavigator).Assembly.Location)
        ' Lets pending window messages run so the navigator finishes loading before menus are
        ' clicked.
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks the navigator's menu item with the tool key (on its menu bar, at the top).</summary>
    Private Sub ClickMenu(ByVal key As String)
        ' The menu bar is the first control in the top dock area; FindItem searches it and every
        ' submenu.
        Dim item As ToolStripMenuItem = FindItem(CType(frmNavigator.DefInstance._frmNavigator_Toolbars_Dock_Area_Top.Controls(0), MenuStrip).Items, key)
        ' Fails the test at once when no item has the key.
        Assert.NotNull(item)
        item.PerformClick()
        Application.DoEvents()
    End Sub

    Private Function FindItem(ByVal items As ToolStripItemCollection, ByVal key As String) As ToolStripMenuItem
        For Each menu As ToolStripMenuItem In items.OfType(Of ToolStripMenuItem)()
            ' An item matches when its Tag is a ToolBase with the key; otherwise its drop-down
            ' items are searched. The search is depth-first in menu order, and the first match
            ' wins.
            Dim found As ToolStripMenuItem = If(TypeOf menu.Tag Is ToolBase AndAlso CType(menu.Tag, ToolBase).Key = key, menu, FindItem(menu.DropDownItems, key))
            If found IsNot Nothing Then Return found
        Next
        ' Nothing when no item in this collection or below it matches.
        Return Nothing
    End Function

    ''' <summary>
    ''' On a send screen: Refresh, then Email Later ticked and Save clicked, choosing the folder; returns
    ''' the file saved, renamed so that two files saved in the same second keep apart.
    ''' </summary>
    Private Function SaveLater(ByVal form As Form, ByVal folder As String) As String
        ' Snapshot of the folder so the file the Save writes can be found by difference.
        Dim before() As String = Directory.GetFiles(folder)
        ' Looks controls up by name through all nested containers; Single throws unless exactly
        ' one has the name.
        Dim find As Func(Of String, Control) = Function(name) form.Controls.Find(name, True).Single()
        CType(find("cmdRefresh"), Button).PerformClick()
        ' CheckBox has no public PerformClick, so its protected OnClick is invoked through
        ' reflection to toggle Email Later as a click would.
        GetType(Control).GetMethod("OnClick", Hidden).Invoke(find("chkSkipEmail"), {EventArgs.Empty})
        ChooseFolder(folder, AddressOf CType(find("cmdSend"), Button).PerformClick)
        ' Exactly one new file is expected; Single throws on none or several.
        Dim saved As String = Directory.GetFiles(folder).Except(before).Single()
        ' Prefixes the count of files already there. A first file in an empty folder becomes "0"
        ' plus its name and a second becomes "1" plus its name, so equal names cannot clash.
        Dim kept As String = Path.Combine(folder, before.Length & Path.GetFileName(saved))
        ' Renaming also moves the file out of the way before the next save.
        IO.File.Move(saved, kept)
        Return kept
    End Function

    ''' <summary>Runs the click, choosing the folder in the folder dialog it shows.</summary>
    Private Sub ChooseFolder(ByVal folder As String, ByVal click As Action)
        ' A Windows Forms timer ticks every 50 ms on the UI thread. While the dialog runs its
        ' modal loop, the ticks still fire and can answer it.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub() ChooseIn(folder)
            timer.Start()
            ' Returns only after the dialog is closed; the Using then stops and disposes the
            ' timer.
            click()
        End Using
    End Sub

    Private Shared Sub ChooseIn(ByVal folder As String)
        ' Scans every open form for one whose private owner field holds a FolderBrowserDialog.
        ' Until the dialog appears, no form matches and the next tick tries again.
        For Each f As Form In Application.OpenForms
            Dim owner As FieldInfo = f.GetType().GetField("owner", Hidden)
            Dim dialog As FolderBrowserDialog = If(owner Is Nothing, Nothing, TryCast(owner.GetValue(f), FolderBrowserDialog))
            If dialog Is Nothing Then Continue For
            dialog.SelectedPath = folder
            ' Setting DialogResult on the modal form closes it with OK, and the dialog then
            ' reports the path set just before.
            f.DialogResult = DialogResult.OK
            Exit For
        Next
    End Sub

    ''' <summary>Opens the receive screen from the navigator's menu on the folder.</summary>
    Private Function OpenReceive(ByVal folder As String) As frmeToolsReceive
        ClickMenu("mnuReceiveEmail")
        ' Points the screen's file list at the test's folder.
        frmeToolsReceive.DefInstance.File1.Path = folder
        Return frmeToolsReceive.DefInstance
    End Function

    ''' <summary>Selects the files in the screen's list and clicks Receive.</summary>
    Private Sub ReceiveFiles(ByVal screen As frmeToolsReceive, ByVal ParamArray files() As String)
        ' Rereads the folder so files written since the screen opened are listed.
        screen.File1.Refresh()
        ' Drops any earlier selection so only the given files are received.
        screen.File1.ClearSelected()
        For Each file As String In files
            ' Selects by bare file name. A name not in the list gives index -1, which SetSelected
            ' rejects with an exception.
            screen.File1.SetSelected(screen.File1.Items.IndexOf(Path.GetFileName(file)), True)
        Next
        screen.cmdreceive.PerformClick()
    End Sub

    ''' <summary>Waits for the download thread's message boxes.</summary>
    Private Sub WaitForBoxes(ByVal boxes As MessageBoxes, ByVal count As Integer)
        ' Polls every 20 ms for up to 10 seconds.
        Dim until As Date = Now.AddSeconds(10)
        Do While boxes.Texts.Count < count AndAlso Now < until
            Threading.Thread.Sleep(20)
        Loop
        ' Exact count: fewer after the deadline, or more than expected, both fail.
        Assert.Equal(count, boxes.Texts.Count)
    End Sub
End Class
