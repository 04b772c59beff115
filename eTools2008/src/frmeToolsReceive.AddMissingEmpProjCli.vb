' Makes sure the employee, client, project, activity and expense IDs passed in exist in the
' database, inserting a placeholder row filled with "Please Complete" text and zeros when a lookup
' finds nothing. Each block runs only when its ID is non-empty, and each follows the same steps: a
' parameterized SELECT on cnGlobal, a command builder so Update can generate the INSERT, a fill,
' an in-memory check for the ID, then adding and saving a new row. Employee, client and project
' use datasets and adapters declared outside the procedure, while activity and expense use local
' datasets. Any error goes to one handler at the end, which may roll back pending rows in the
' three outer tables and then reports the error.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Public Class frmeToolsReceive
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' ProjectID is ByRef and is trimmed in place when a project row is created, so the caller's
    ''' variable comes back trimmed in that case; the other IDs are trimmed only as they are used.
    ''' The project row stores the trimmed client and employee IDs, which the earlier blocks have
    ''' already inserted if they were missing.
    ''' </summary>
    Private Sub fp_AddMissingEmpProjCli(ByRef ProjectID As String, ByRef ClientID As String, ByRef employeeid As String, Optional ByVal pActivityID As String = "", Optional ByVal pExpenseID As String = "")
        ' Any error jumps to the handler at the end, which shows it, so every step after the
        ' failing one is skipped for this call.
        On Error GoTo Err_Renamed
        ' Holds the 1-based position of the first colon in the project ID, or 0 when there is no
        ' colon.
        Dim lSep As Short
        Dim drProjRows() As DataRow
        Dim drCliRows() As DataRow
        Dim drEmpRows() As DataRow

        ' An empty employee ID skips the employee check entirely; the project block still stores
        ' that empty ID.
        If employeeid <> "" Then
            Dim EmployeeBuilder As OleDbCommandBuilder
            Dim drTempEmp As DataRow

            ' OleDb binds "?" placeholders by position, so the parameter name added below is only
            ' a label.
            sSQL = "SELECT * FROM Employee WHERE EmployeeID=?;"
            OleDbDataAdapter_Emp = New OleDbDataAdapter(sSQL, cnGlobal)
            OleDbDataAdapter_Emp.SelectCommand.Parameters.AddWithValue("EmployeeID", Trim(employeeid))
            ' The builder derives the INSERT command from this SELECT, and Update on this adapter
            ' uses that command for the new row.
            EmployeeBuilder = New OleDbCommandBuilder(OleDbDataAdapter_Emp)
            ' Clearing first means the check below sees only rows from this fill, not rows left in
            ' the dataset by an earlier call.
            dsTempEmp.Clear()
            OleDbDataAdapter_Emp.Fill(dsTempEmp, "TempEmp")
            ' The ID is checked against the rows just loaded; the filter runs on the in-memory
            ' table rather than the database.
            drEmpRows = dsTempEmp.Tables("TempEmp").Select("EmployeeID='" & Trim(employeeid) & "'")
            ' No matching row means the employee is missing; an existing record is never changed
            ' here.
            If drEmpRows.Length = 0 Then
                ' NewRow takes its columns from the schema the fill produced.
                drTempEmp = dsTempEmp.Tables("TempEmp").NewRow
                With drTempEmp
                    .BeginEdit()
                    .Item("EmployeeID") = Trim(employeeid)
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
                    .Item("EmpMemo") = "Please Complete" 'User Changeable
                    .EndEdit()
                End With

                ' The row joins the table only when it is added, and only then does HasChanges
                ' report an Added row.
                dsTempEmp.Tables("TempEmp").Rows.Add(drTempEmp)
                ' Update sends the generated INSERT and then marks the row unchanged, so a later
                ' RejectChanges does not remove it.
                If dsTempEmp.HasChanges(DataRowState.Added) Then OleDbDataAdapter_Emp.Update(dsTempEmp.Tables("TempEmp"))
            End If
            ' Only the builder is disposed; the adapter stays in its field until the next call
            ' replaces it.
            EmployeeBuilder.Dispose()
        End If

        If ClientID <> "" Then
            Dim ClientBuilder As OleDbCommandBuilder
            Dim drClient As DataRow


            sSQL = "SELECT * FROM Client WHERE ClientID=?;"
            OleDbDataAdapter_Cli = New OleDbDataAdapter(sSQL, cnGlobal)
            OleDbDataAdapter_Cli.SelectCommand.Parameters.AddWithValue("ClientID", Trim(ClientID))
            ClientBuilder = New OleDbCommandBuilder(OleDbDataAdapter_Cli)
            ' Clearing here keeps client rows from an earlier call from satisfying the lookup
            ' below.
            dsClient.Clear()
            OleDbDataAdapter_Cli.Fill(dsClient, "Client")
            drCliRows = dsClient.Tables("Client").Select("ClientID='" & Trim(ClientID) & "'")
            If drCliRows.Length = 0 Then
                drClient = dsClient.Tables("Client").NewRow
                With drClient
                    .BeginEdit()
                    .Item("ClientID") = Trim(ClientID)
                    .Item("ClientCompany") = "eTools created this temp client"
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
                    ' Both dates receive the same current local time at creation.
                    .Item("LastUpdated") = Now()
                    .Item("ClientSince") = Now()
                    .Item("NoTax") = 0
                    .Item("ClientMemo") = "Please Complete" ' User Changeable
                    .EndEdit()
                End With
                dsClient.Tables("Client").Rows.Add(drClient)
                ' Straight after a clear and fill, the only pending change can be the row just
                ' added, so the Modified check has nothing to find.
                If dsClient.HasChanges(DataRowState.Modified) Or dsClient.HasChanges(DataRowState.Added) Then OleDbDataAdapter_Cli.Update(dsClient.Tables("Client"))

            End If

            ClientBuilder.Dispose()
        End If 'client



        If ProjectID <> "" Then
            '********************************************************
            'builder project
            Dim projectbuilder As OleDbCommandBuilder
            Dim drProjRow As DataRow

            sSQL = "SELECT * FROM Project WHERE ProjectID=?;"
            OleDbDataAdapter_Proj = New OleDbDataAdapter(sSQL, cnGlobal)
            OleDbDataAdapter_Proj.SelectCommand.Parameters.AddWithValue("ProjectID", Trim(ProjectID))
            projectbuilder = New OleDbCommandBuilder(OleDbDataAdapter_Proj)
            dsProject.Clear()
            OleDbDataAdapter_Proj.Fill(dsProject, "Project")
            drProjRows = dsProject.Tables("Project").Select("ProjectID='" & Trim(ProjectID) & "'")
            If drProjRows.Length = 0 Then
                drProjRow = dsProject.Tables("Project").NewRow
                With drProjRow
                    .BeginEdit()
                    ' Writes the trimmed value back into the ByRef parameter; every later use in
                    ' this block relies on it being trimmed.
                    ProjectID = ProjectID.Trim
                    .Item("ProjectID") = ProjectID.Trim
                    ' A newly created project is recorded as its own parent.
                    .Item("ParentProjectID") = ProjectID.Trim

                    ' InStr is 1-based. For "ABC:01" the result is 4; with no colon it is 0.
                    lSep = VB.InStr(1, ProjectID, ":")
                    ' A colon that is not the last character splits the ID. For "ABC:01", lSep is
                    ' 4 and the length is 6, so the code is Left 3 = "ABC" and the phase is Right
                    ' 2 = "01".
                    If lSep > 0 And ProjectID.Length > lSep Then
                        .Item("ProjectCode") = VB.Left(ProjectID, lSep - 1) 'ProjectCode
                        .Item("ProjectPhase") = VB.Right(ProjectID, ProjectID.Length - lSep) ' SubCode
                    Else
                        ' With no colon, or a trailing one, the last character is dropped. "ABC"
                        ' gives code "AB", "ABC:" gives "ABC", and no phase is set.
                        .Item("ProjectCode") = VB.Left(ProjectID, ProjectID.Length - 1) 'ProjectCode
                    End If
                    .Item("ProjectName") = "Project created by eTools" 'ProjectName
                    .Item("ProjectStreet") = "Please complete"
                    .Item("ProjectStreet2") = "Please complete"
                    .Item("ProjectCity") = "Please complete"
                    ' An empty client ID is stored as an empty string, not as a null.
                    .Item("ClientID") = Trim(ClientID) 'ClientID
                    .Item("EmployeeID") = Trim(employeeid)  'EmployeeID 
                    .Item("ProjectConType") = "Hourly"
                    .Item("ProjectConAmt") = 0
                    .Item("ProjectIRate") = 0
                    .Item("ProjectIRateDays") = 0
                    .Item("ProjectInvoiceType") = "Standard"
                    .Item("ProjectStatementType") = "Standard"
                    .Item("MainServiceTax") = 0
                    .Item("MainExpenseTax") = 0
                    .Item("Joint_Invoice") = 0
                    .Item("Email_Invoice") = 0
                    .Item("ACRateSwitch") = 0
                    .Item("Use_ACfromBudgetOnly") = 0
                    .Item("Use_ECfromBudgetOnly") = 0
                    .Item("Use_EmpfromBudgetOnly") = 0
                    .Item("SkipTEEVal") = 0
                    .Item("SkipELEval") = 0
                    .Item("ProjectIsPhase") = 0
                    .Item("PreventTEEL") = 0
                    .Item("StopatLimit") = 0
                    .Item("ProjectRecurrExpFlag") = 0
                    .Item("ProjectIsPhase") = 0
                    .Item("Calc_TotalLaborBillAmtWOExtra") = "0"
                    .Item("calc_TotNonReimbExpCost") = "0"
                    .Item("calc_TotalLaborCostAmt") = 0
                    .Item("calc_TotalExpCostAmt") = 0
                    .Item("calc_TotalAmtBilled") = 0
                    .Item("calc_TotalAmtPaid") = 0
                    .Item("calc_RetainerPaid") = 0
                    .Item("calc_TotalLaborBillAmt") = 0
                    .Item("calc_TotalExpBillAmt") = 0
                    .Item("calc_TotReimbExpCost") = 0
                    .Item("calc_TotLaborCostExtra") = 0
                    .Item("calc_TotalAmtBillable") = 0
                    .Item("calc_TotalExtraLaborBillAmt") = 0
                    .Item("calc_TotalAmtOwed") = 0
                    .Item("Calc_Total_AHours") = 0
                    .Item("Calc_Total_BHours") = 0


                    .Item("ProjectServAmt") = 0
                    .Item("ProjectExpAmt") = 0

                    .Item("LastUpdated") = Now()
                    .Item("ContractLaborAmount") = 0
                    .Item("ContractExpAmount") = 0

                    .Item("ProjectCost") = 0
                    .Item("ProjectConRetainer") = 0
                    .Item("calc_TotLaborCostWOExtra") = 0
                    .Item("SeparatePhaseInvoice") = 0
                    .Item("UseProjectMemoOnInv") = 0
                    .Item("AlwaysInBR") = 0
                    .Item("NoTax") = 0
                    .Item("ProjectConSettlementPercent") = 0
                    .Item("StopatCtrlHrs") = 0
                    .Item("StopatCtrlExp") = 0
                    .Item("ProjectStatus") = "Active"
                    .Item("AutoApproveTE") = "0"
                    .Item("AutoApproveEL") = "0"
                    .Item("SendInvToContact") = "0"
                    .Item("ProjectMemo") = "Please complete" 'User Changeable
                    .EndEdit()
                End With

                dsProject.Tables("Project").Rows.Add(drProjRow)
                If dsProject.HasChanges(DataRowState.Modified) Or dsProject.HasChanges(DataRowState.Added) Then OleDbDataAdapter_Proj.Update(dsProject.Tables("Project"))
            End If

            projectbuilder.Dispose()
        End If 'projectid

        ' A new local DataSet is created for each call, so no Clear is needed, and these rows are
        ' outside the handler's rollback.
        If pActivityID <> "" Then
            Dim activitybuilder As OleDbCommandBuilder 'add activity if not exists
            Dim dsActivities As DataSet
            Dim drNewActivity As DataRow
            sSQL = "SELECT * FROM Activity WHERE ActivityID=?;"
            oleDbDataAdapter_Act = New OleDbDataAdapter(sSQL, cnGlobal)
            oleDbDataAdapter_Act.SelectCommand.Parameters.AddWithValue("ActivityID", Trim(pActivityID))
            activitybuilder = New OleDbCommandBuilder(oleDbDataAdapter_Act)
            dsActivities = New DataSet()
            oleDbDataAdapter_Act.Fill(dsActivities, "TempAct")
            ' drEmpRows is reused here only as a holder for the lookup result.
            drEmpRows = dsActivities.Tables("TempAct").Select("ActivityID='" & Trim(pActivityID) & "'")
            If drEmpRows.Length = 0 Then
                drNewActivity = dsActivities.Tables("TempAct").NewRow
                With drNewActivity
                    .BeginEdit()

                    .Item("ActivityID") = Trim(pActivityID)
                    ' The split uses the untrimmed ID. For example, "CON:01" gives code "CON"
                    ' and sub "01"; an ID without a colon gives an empty sub.
                    .Item("ActivityCode") = (pActivityID.Split(":"))(0)
                    ' Mid starts just after the first colon, so "CON:01:X" gives sub "01:X" while
                    ' Split keeps only "CON" as the code.
                    .Item("ActivitySub") = If(InStr(pActivityID, ":") > 0, Mid(pActivityID, InStr(pActivityID, ":") + 1), "")
                    .Item("ActivityBillable") = 0 'ActivityBillable
                    .Item("ActivityDescription") = "Please complete"
                    .Item("Tax1_Rate") = 0
                    .Item("Tax2_Rate") = 0
                    .Item("Tax3_Rate") = 0
                    .Item("IsInActive") = 0
                    .EndEdit()
                End With
                dsActivities.Tables("TempAct").Rows.Add(drNewActivity)
                ' The check always passes after the Add above, so Update inserts the activity
                ' through the builder's command.
                If dsActivities.HasChanges(DataRowState.Added) Then oleDbDataAdapter_Act.Update(dsActivities.Tables("TempAct"))
            End If
            activitybuilder.Dispose()

        End If

        If pExpenseID <> "" Then
            Dim expensebuilder As OleDbCommandBuilder 'add expense if not exists
            Dim dsExpenses As DataSet
            Dim drNewExpense As DataRow
            sSQL = "SELECT * FROM Expense WHERE ExpID=?;"
            oleDbDataAdapter_Exp = New OleDbDataAdapter(sSQL, cnGlobal)
            oleDbDataAdapter_Exp.SelectCommand.Parameters.AddWithValue("ExpID", Trim(pExpenseID))
            expensebuilder = New OleDbCommandBuilder(oleDbDataAdapter_Exp)
            dsExpenses = New DataSet()
            oleDbDataAdapter_Exp.Fill(dsExpenses, "TempExp")
            ' As with activities, the lookup result goes into drEmpRows and the filter compares
            ' the trimmed ID.
            drEmpRows = dsExpenses.Tables("TempExp").Select("ExpID='" & Trim(pExpenseID) & "'")
            If drEmpRows.Length = 0 Then
                drNewExpense = dsExpenses.Tables("TempExp").NewRow
                With drNewExpense
                    .BeginEdit()
                    .Item("ExpID") = Trim(pExpenseID)
                    ' The split uses the untrimmed ID. For example, "TRV:02" gives code "TRV" and
                    ' sub "02"; an ID without a colon gives an empty sub.
                    .Item("ExpCode") = (pExpenseID.Split(":"))(0)
                    ' Only the first colon matters for the sub, so "TRV:02:X" gives sub "02:X";
                    ' this ID's trailing spaces carry into the sub.
                    .Item("ExpSub") = If(InStr(pExpenseID, ":") > 0, Mid(pExpenseID, InStr(pExpenseID, ":") + 1), "")
                    .Item("ExpDescription") = "Please Complete"
                    .Item("ExpCost") = 0
                    .Item("Tax1_Rate") = 0
                    .Item("Tax2_Rate") = 0
                    .Item("Tax3_Rate") = 0
                    .Item("IsInActive") = 0
                    .EndEdit()
                End With
                dsExpenses.Tables("TempExp").Rows.Add(drNewExpense)
                ' Update inserts the new expense row using the INSERT that expensebuilder derived
                ' from the SELECT.
                If dsExpenses.HasChanges(DataRowState.Added) Then oleDbDataAdapter_Exp.Update(dsExpenses.Tables("TempExp"))
            End If
            expensebuilder.Dispose()

        End If


        ' Ends the normal path so that it does not run on into the error handler.
        Exit Sub
Err_Renamed:

        ' Only error numbers 5 and 91 discard uncommitted changes, such as an added row whose
        ' Update failed, in the three outer tables; any other error leaves those rows in place.
        If Err.Number = 5 Or Err.Number = 91 Then
            dsTempEmp.Tables("TempEmp").RejectChanges()
            dsClient.Tables("Client").RejectChanges()
            dsProject.Tables("Project").RejectChanges()
        End If
        ' The error is reported but not raised again, so the caller carries on after this
        ' procedure returns.
        gp_ExceptionHandler(Err.GetException(), False, "eTools 2008")

    End Sub

End Class
