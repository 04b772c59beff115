''' <summary>
''' Checks the program's database code against company files made fresh by MakeCompanyFile, each
''' given extra SQL that sets up its case. Every test opens its file with OpenCompanyFile inside a
''' MessageBoxes scope, whose Texts collects the messages the program shows, so
''' Assert.Empty(boxes.Texts) means nothing was reported. Results are read back through the
''' program's globals and forms, or straight from the file with RunSql, which joins columns with "|"
''' and rows with line feeds.
''' </summary>
Public Class DatabaseTests
    <Fact>
    Public Sub CompanyFileOpensAndItsVersionAndNameAreRead()
        Dim file As String = MakeCompanyFile()
        Using boxes As New MessageBoxes
            OpenCompanyFile(file)
            ' A matching version gives -1, the VB value of True as a Short; the company name is
            ' read into gs_CoName as a side effect of opening.
            Assert.Equal(CShort(-1), gf_checkversion2(file))
            Assert.Equal("Demo Company", gs_CoName)
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub FileOfAnotherVersionIsRefused()
        Dim file As String = MakeCompanyFile("UPDATE Miscellaneous SET VersionNum = '8.00';")
        Using boxes As New MessageBoxes
            ' A valid file is opened first so the program's connection globals are set up; the
            ' connect string is then pointed at the 8.00 file and cnGlobal is closed before the
            ' check runs on it.
            OpenCompanyFile(MakeCompanyFile())
            gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file
            cnGlobal.Close()
            ' Another version gives 0, and the message names the version found.
            Assert.Equal(CShort(0), gf_checkversion2(file))
            Assert.Contains(boxes.Texts, Function(t) t.Contains("8.00"))

            ' A file that cannot be opened is reported once, and the check ends.
            Dim missing As String = Path.Combine(Path.GetTempPath(), "etools-missing", "company.mdb")
            boxes.Texts.Clear()
            ' CheckPassword runs on a task with a ten-second limit, so a check that keeps retrying
            ' fails the test instead of hanging it; Single then asserts exactly one message.
            Dim check As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() CheckPassword(missing, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & missing))
            Assert.True(check.Wait(10000))
            Assert.Contains("Could not find file", boxes.Texts.Single())
        End Using
    End Sub

    <Fact>
    Public Sub CountHonoursDateRangeAndYesNoFilter()
        ' Range 3/2/2008 to 3/10/2008, both ends in; read day first it would take in 3 May and 11 March.
        Dim file As String = MakeCompanyFile( _
            "INSERT INTO TimeEntry (TEID, TEDate, TEBill) VALUES " & _
            "('00000000-0000-0000-0000-000000000001', '2008-03-02 00:00:00', -1), " & _
            "('00000000-0000-0000-0000-000000000002', '2008-03-10 00:00:00', -1), " & _
            "('00000000-0000-0000-0000-000000000003', '2008-03-05 00:00:00', 0), " & _
            "('00000000-0000-0000-0000-000000000004', '2008-03-11 00:00:00', -1), " & _
            "('00000000-0000-0000-0000-000000000005', '2008-05-03 00:00:00', -1);")
        Using boxes As New MessageBoxes
            OpenCompanyFile(file)
            ' As frmMaintime's Refresh builds it with a date range and Billable checked.
            gs_sSQLTE = "SELECT * FROM TimeEntry WHERE ((TimeEntry.TransactionID) Is Null)" & _
                " AND ( TEDate BETWEEN #" & MakeUSDATE(#3/2/2008#) & "# AND #" & MakeUSDATE(#3/10/2008#) & "# )" & _
                " AND (TEBill = -1 ) ORDER BY TimeEntry.TEDate;"
            ' Trace of the filter: row 1 (3/2, billable) and row 2 (3/10, billable) are counted;
            ' row 3 is not billable; row 4 (3/11) and row 5 (5/3) fall outside the range, giving
            ' 2.
            gp_BuildRS()
            Assert.Equal(" Selected Records = 2", frmMaintime.DefInstance.Label10.Text)
            Assert.Empty(boxes.Texts)
        End Using
        ' The default instance is disposed so the next test builds its own frmMaintime.
        frmMaintime.DefInstance.Dispose()
    End Sub

    <Fact>
    Public Sub AdapterWithCommandBuilderInsertsAndUpdatesRows()
        Dim file As String = MakeCompanyFile( _
            "INSERT INTO BudgetActivity (BAID, BudgetID, EmployeeID, BADescription, BARate, BAHours) " & _
            "VALUES ('11111111-2222-3333-4444-555555555555', 'B1', 'E1', 'Design', 50, 10);" & _
            "INSERT INTO Employee (EmployeeID, EmpFName) VALUES ('E1', 'Ann'); INSERT INTO Client (ClientID, ClientCompany) VALUES ('C1', 'Acme');")
        ' Two records of 11 fields each, read at offsets 0 and 11. The first BAID is new, so it is
        ' added; the second exists, so it is modified with rate 60 and every other field empty.
        Dim data() As String = { _
            "aaaaaaaa-bbbb-cccc-dddd-eeeeeeeeeeee", "B1", "E2", "Drafting", "40", "5", "", "", "", "", "", _
            "11111111-2222-3333-4444-555555555555", "B1", "", "", "60", "", "", "", "", "", ""}
        Using boxes As New MessageBoxes
            OpenCompanyFile(file)
            ' As the budget receiver does: one adapter with a command builder over the whole table.
            Dim program As Reflection.Assembly = cnGlobal.GetType().Assembly
            Dim adapter As Common.DbDataAdapter = Activator.CreateInstance(program.GetType("System.Data.OleDb.OleDbDataAdapter"), "SELECT * FROM BudgetActivity;", cnGlobal)
            ' The builder is created only for its effect on the adapter, which then has insert and
            ' update commands; the instance itself is not kept.
            Activator.CreateInstance(program.GetType("System.Data.OleDb.OleDbCommandBuilder"), adapter)
            Dim ds As New DataSet
            adapter.Fill(ds, "BudgetA")
            For j As Integer = 0 To UBound(data) Step 11
                Dim found() As DataRow = ds.Tables("BudgetA").Select("BAID='" & data(j) & "'")
                gf_AddOrModifyBudgetActivity(If(found.Length > 0, "MODIFY", "ADD"), ds, adapter, data, data(j), j)
            Next
            ' An employee and a client that exist are given the placeholder values.
            Dim employees As Common.DbDataAdapter = Activator.CreateInstance(adapter.GetType(), "SELECT * FROM Employee;", cnGlobal)
            Activator.CreateInstance(program.GetType("System.Data.OleDb.OleDbCommandBuilder"), employees)
            employees.Fill(ds, "Employee")
            gf_AddOrModifyEmployee("MODIFY", ds, employees, "E1")
            Dim clients As Common.DbDataAdapter = Activator.CreateInstance(adapter.GetType(), "SELECT * FROM Client;", cnGlobal)
            Activator.CreateInstance(program.GetType("System.Data.OleDb.OleDbCommandBuilder"), clients)
            clients.Fill(ds, "Client2")
            gf_AddOrModifyClient("MODIFY", ds, clients, "C1")
            Assert.Empty(boxes.Texts)
        End Using
        ' Ordered by BAID, "1111..." sorts first. The modified row keeps E1, Design and 10 hours
        ' where its fields were empty, and only the rate moves from 50 to 60.
        Assert.Equal("11111111-2222-3333-4444-555555555555|E1|Design|60.0|10.0" & vbLf & _
                     "aaaaaaaa-bbbb-cccc-dddd-eeeeeeeeeeee|E2|Drafting|40.0|5.0", _
                     RunSql(file, "SELECT BAID, EmployeeID, BADescription, BARate, BAHours FROM BudgetActivity ORDER BY BAID;"))
        ' RunSql runs both statements and returns their rows one after the other.
        Assert.Equal("E1|Please Complete" & vbLf & "C1|eProject created this temp client", _
                     RunSql(file, "SELECT EmployeeID, EmpFName FROM Employee; SELECT ClientID, ClientCompany FROM Client;"))
    End Sub

    <Fact>
    Public Sub MissingWebUsersTableIsCreated()
        Dim file As String = MakeCompanyFile("DROP TABLE WebUsers;")
        Using boxes As New MessageBoxes
            OpenCompanyFile(file)
            ' -2 is what the check returns when it had to create the missing table.
            Assert.Equal(CShort(-2), gf_CheckWebUserTable(New ListBox, New ListBox))
            Assert.Empty(boxes.Texts)
        End Using
        ' The table definition in sqlite_master shows the created table has the Misc2 column.
        Assert.Contains("Misc2", RunSql(file, "SELECT sql FROM sqlite_master WHERE name = 'WebUsers';"))
    End Sub
End Class
