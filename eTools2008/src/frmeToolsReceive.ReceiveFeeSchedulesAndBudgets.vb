Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

#Region " Receive Fee Schedules and Budgets "

    ''' <summary>
    ''' &lt;F&gt;: FSID, FSName, Status, QBLinkID; &lt;FD&gt; (MyFsDetails): 13 fields a detail, as
    ''' fp_sendFeeSchedule builds them and gf_AddOrModifySFSDetail reads them. Schedules follow the
    ''' Service Fee Schedule rule; the details of each schedule written go with it.
    ''' </summary>
    Public Sub fp_receivefeescheduledata(ByRef objProg As frmSendReceive)
        ' lsWritten is handed to fp_ReceiveRecords and then read by the detail loop: a detail is
        ' kept only when its field 1, trimmed and uppercased, appears in this list.
        Dim lsWritten As New List(Of String)
        Dim cmb As OleDbCommandBuilder = Nothing
        Dim lo_Found() As DataRow
        Dim j As Integer

        fb_ReceiveFeeSchedule = fp_ReceiveRecords(objProg, MyDataArrayClient, New String() {"FSID", "FSName", "Status", "QBLinkID"}, _
            "FeeSchedule", oleDbDataAdapter_Fsid, dsFsid, "Fee Schedule", SFSTotal_Records, OptFSNO, OptFSO, OptFSABO, _
            Nothing, Nothing, lsWritten)
        If Not fb_ReceiveFeeSchedule Or MyFsDetails Is Nothing Then Exit Sub

        Try
            ' The detail table is loaded only after the header pass, so it reflects whatever the
            ' header pass has just saved.
            oleDbDataAdapter_Fsd = New OleDbDataAdapter("SELECT * FROM FeeScheduleDetail;", cnGlobal)
            ' The command builder derives INSERT and UPDATE commands from SELECT *, so the adapter
            ' handed to gf_AddOrModifySFSDetail can write rows without hand-written SQL.
            cmb = New OleDbCommandBuilder(oleDbDataAdapter_Fsd)
            ' Clear drops rows left by an earlier call, so Fill does not load them a second time.
            dsFsd.Clear()
            oleDbDataAdapter_Fsd.Fill(dsFsd, "Fsd")

            ' Each detail is 13 consecutive slots. With 26 entries (UBound 25), j takes 0 and 13,
            ' and the second record covers slots 13 to 25; a partial record at the end would index
            ' past the array.
            For j = 0 To UBound(MyFsDetails) Step 13
                ' A blank counter skips the record. The schedule id is trimmed and uppercased
                ' before the lookup, so it matches only list entries stored in that form.
                If MyFsDetails(j) <> "" AndAlso lsWritten.Contains(MyFsDetails(j + 1).Trim.ToUpper) Then
                    objProg.UltraLabel1.Text = " Reading [Fee Schedule Detail] " & MyFsDetails(j + 1).Trim
                    ' Field 2 is sent as an Activity and field 8 as a Group; blank fields are
                    ' skipped.
                    If MyFsDetails(j + 2).Trim <> "" Then gp_AddMissingActivityOrGroup(MyFsDetails(j + 2).Trim, "Activity")
                    If MyFsDetails(j + 8).Trim <> "" Then gp_AddMissingActivityOrGroup(MyFsDetails(j + 8).Trim, "Group")

                    ' A match on FSCounter in the loaded table picks MODIFY, otherwise ADD. j is
                    ' passed so the callee reads this record's fields from the same offset.
                    lo_Found = dsFsd.Tables("Fsd").Select("FSCounter='" & MyFsDetails(j).Trim & "'")
                    gf_AddOrModifySFSDetail(If(lo_Found.Length > 0, "MODIFY", "ADD"), dsFsd, oleDbDataAdapter_Fsd, MyFsDetails, MyFsDetails(j), j)
                    ' DoEvents lets the progress label repaint between records.
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next

        Catch ex As Exception
            ' RejectChanges reverts only rows still pending in the dataset; it cannot undo rows an
            ' adapter has already saved.
            fb_ReceiveFeeSchedule = False
            If dsFsd.Tables.Contains("Fsd") Then dsFsd.Tables("Fsd").RejectChanges()

        Finally
            ' The cleanup runs on every path, so "Done!" is shown after a failure as well as after
            ' success.
            If cmb IsNot Nothing Then cmb.Dispose()
            If oleDbDataAdapter_Fsd IsNot Nothing Then oleDbDataAdapter_Fsd.Dispose()
            ' A later file without details must not find these again.
            MyFsDetails = Nothing
            objProg.UltraLabel1.Text = "Done!"
        End Try
    End Sub

    ''' <summary>
    ''' &lt;EF&gt;: FSExpID, FSName, Status, QBLinkID; &lt;EFD&gt; (MyEFsdetails): 14 fields a
    ''' detail, as fp_SendExpFeeSchedule builds them. Schedules follow the Expense Fee Schedule
    ''' rule; the details of each schedule written go with it.
    ''' </summary>
    Public Sub fp_receiveEfeescheduledata(ByRef objProg As frmSendReceive)
        Dim lsWritten As New List(Of String)
        Dim lo_Adapter As OleDbDataAdapter = Nothing
        Dim cmb As OleDbCommandBuilder = Nothing
        Dim lo_Row As DataRow
        ' The order must match the 14 fields of each detail record. Its length also sets the loop
        ' step, so adding a column widens every record.
        Dim asColumns() As String = {"FSCounter", "FSExpID", "ExpID", "ExpCost", "Amount", "EmployeeID", "FSExpMarkup", _
                                     "EGID", "XGID", "Tax1_Rate", "Tax2_Rate", "Tax3_Rate", "Reimbursable", "QBLinkID"}
        Dim j As Integer

        fb_ReceiveEFeeSchedule = fp_ReceiveRecords(objProg, MyDataArrayEFS, New String() {"FSExpID", "FSName", "Status", "QBLinkID"}, _
            "FeeScheduleExp", lo_Adapter, dsEFsid, "Expense Fee Schedule", EFSTotal_Records, OptEFSNO, OptEFSO, OptEFSABO, _
            Nothing, Nothing, lsWritten)
        ' The header array is released whether or not details follow.
        MyDataArrayEFS = Nothing
        If Not fb_ReceiveEFeeSchedule Or MyEFsdetails Is Nothing Then Exit Sub

        Try
            lo_Adapter = New OleDbDataAdapter("SELECT * FROM FeeScheduleDetailExp;", cnGlobal)
            cmb = New OleDbCommandBuilder(lo_Adapter)
            dsEFsd.Clear()
            lo_Adapter.Fill(dsEFsd, "EFsd")

            ' Step 14 gives j = 0, 14, 28 and so on; field k of a record sits at j + k and maps to
            ' asColumns(k).
            For j = 0 To UBound(MyEFsdetails) Step asColumns.Length
                If MyEFsdetails(j) <> "" AndAlso lsWritten.Contains(MyEFsdetails(j + 1).Trim.ToUpper) Then
                    objProg.UltraLabel1.Text = " Reading [Expense Fee Schedule Detail] " & MyEFsdetails(j + 1).Trim
                    ' Field 2 is ExpID in asColumns and is passed as the fifth argument of
                    ' fp_AddMissingEmpProjCli.
                    If MyEFsdetails(j + 2).Trim <> "" Then fp_AddMissingEmpProjCli("", "", "", "", MyEFsdetails(j + 2).Trim)

                    dRowEFsd = dsEFsd.Tables("EFsd").Select("FSCounter='" & MyEFsdetails(j).Trim & "'")
                    If dRowEFsd.Length > 0 Then
                        lo_Row = dRowEFsd(0)
                    Else
                        lo_Row = dsEFsd.Tables("EFsd").NewRow()
                        ' A new row gets its key from fp_KeyValue before fp_FillRow copies the
                        ' other fields.
                        lo_Row("FSCounter") = fp_KeyValue(dsEFsd.Tables("EFsd"), "FSCounter", MyEFsdetails(j).Trim)
                    End If
                    ' BeginEdit and EndEdit group the field assignments into one edit of the row.
                    lo_Row.BeginEdit()
                    fp_FillRow(lo_Row, asColumns, MyEFsdetails, j)
                    lo_Row.EndEdit()
                    ' A new row joins the table only after it has been filled, so a failure inside
                    ' fp_FillRow leaves no half-filled row behind.
                    If dRowEFsd.Length = 0 Then dsEFsd.Tables("EFsd").Rows.Add(lo_Row)
                    ' The whole table is sent after each record, so rows saved before a later
                    ' error stay in the database.
                    lo_Adapter.Update(dsEFsd.Tables("EFsd"))
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next

        Catch ex As Exception
            fb_ReceiveEFeeSchedule = False
            If dsEFsd.Tables.Contains("EFsd") Then dsEFsd.Tables("EFsd").RejectChanges()

        Finally
            If cmb IsNot Nothing Then cmb.Dispose()
            If lo_Adapter IsNot Nothing Then lo_Adapter.Dispose()
            dRowEFsd = Nothing
            MyEFsdetails = Nothing
            objProg.UltraLabel1.Text = "Done!"
        End Try
    End Sub

    ''' <summary>
    ''' &lt;B&gt;: BudgetID, BudgetGroupDesc, FSID, BudgetMiscAmt, EmployeeID, Status, QBLinkID,
    ''' FSExpID, IsEstimate; &lt;BA&gt; (11 fields) and &lt;BE&gt; (15 fields) as
    ''' fp_SendBudgetDetails builds them and gf_AddOrModifyBudgetActivity/Expense read them.
    ''' Budgets follow the Budget rule, a missing manager the Missing Manager rule; the activity and
    ''' expense lines of each budget written go with it.
    ''' </summary>
    Public Sub fp_ReceiveBudgetDetails(ByRef objProg As frmSendReceive)
        Dim lsWritten As New List(Of String)
        Dim cmbA As OleDbCommandBuilder = Nothing
        Dim cmbE As OleDbCommandBuilder = Nothing
        Dim lo_Found() As DataRow
        Dim j As Integer

        ' fp_CheckBudgetLinks is passed as a callback. The budget label from
        ' gs_Budget_Cuslabels(0) names the records in progress text.
        fb_ReceiveBudgets = fp_ReceiveRecords(objProg, MyDataBudget, New String() {"BudgetID", "BudgetGroupDesc", "FSID", "BudgetMiscAmt", _
            "EmployeeID", "Status", "QBLinkID", "FSExpID", "IsEstimate"}, _
            "Budget", OleDbDataAdapter_Budget, dsBudget, gs_Budget_Cuslabels(0), STotal_Records, OptBudgetNO, OptBudgetO, OptBudgetABO, _
            AddressOf fp_CheckBudgetLinks, Nothing, lsWritten)
        MyDataBudget = Nothing
        ' Unlike the fee schedule paths, missing detail arrays do not end the method here; each
        ' block below checks its own array.
        If Not fb_ReceiveBudgets Then Exit Sub

        Try
            If MyDataBudgetA IsNot Nothing Then
                OleDbDataAdapter_BudgetA = New OleDbDataAdapter("SELECT * FROM BudgetActivity;", cnGlobal)
                cmbA = New OleDbCommandBuilder(OleDbDataAdapter_BudgetA)
                dsbudgetA.Clear()
                OleDbDataAdapter_BudgetA.Fill(dsbudgetA, "BudgetA")

                ' Activity lines are 11 slots wide. Here field 7 is the Group and field 8 the
                ' Activity, the reverse of the fee schedule detail order.
                For j = 0 To UBound(MyDataBudgetA) Step 11
                    If MyDataBudgetA(j) <> "" AndAlso lsWritten.Contains(MyDataBudgetA(j + 1).Trim.ToUpper) Then
                        objProg.UltraLabel1.Text = " Reading [" & gs_Budget_Cuslabels(0) & " " & gs_ActivityCode_CusLabels(0) & "] " & MyDataBudgetA(j + 1).Trim
                        If MyDataBudgetA(j + 8).Trim <> "" Then gp_AddMissingActivityOrGroup(MyDataBudgetA(j + 8).Trim, "Activity")
                        If MyDataBudgetA(j + 7).Trim <> "" Then gp_AddMissingActivityOrGroup(MyDataBudgetA(j + 7).Trim, "Group")

                        ' Activity lines are matched by BAID to choose MODIFY or ADD.
                        lo_Found = dsbudgetA.Tables("BudgetA").Select("BAID='" & MyDataBudgetA(j).Trim & "'")
                        gf_AddOrModifyBudgetActivity(If(lo_Found.Length > 0, "MODIFY", "ADD"), dsbudgetA, OleDbDataAdapter_BudgetA, MyDataBudgetA, MyDataBudgetA(j), j)
                        System.Windows.Forms.Application.DoEvents()
                    End If
                Next
            End If

            If MyDataBudgetE IsNot Nothing Then
                OleDbDataAdapter_BudgetE = New OleDbDataAdapter("SELECT * FROM BudgetExpense;", cnGlobal)
                cmbE = New OleDbCommandBuilder(OleDbDataAdapter_BudgetE)
                dsbudgetE.Clear()
                OleDbDataAdapter_BudgetE.Fill(dsbudgetE, "BudgetE")

                ' Expense lines are 15 slots wide; field 2 is passed to fp_AddMissingEmpProjCli,
                ' as in expense schedule details.
                For j = 0 To UBound(MyDataBudgetE) Step 15
                    If MyDataBudgetE(j) <> "" AndAlso lsWritten.Contains(MyDataBudgetE(j + 1).Trim.ToUpper) Then
                        objProg.UltraLabel1.Text = " Reading [" & gs_Budget_Cuslabels(0) & " " & gs_ExpenseCode_CusLabels(0) & "] " & MyDataBudgetE(j + 1).Trim
                        If MyDataBudgetE(j + 2).Trim <> "" Then fp_AddMissingEmpProjCli("", "", "", "", MyDataBudgetE(j + 2).Trim)

                        ' Expense lines are matched by BEID.
                        lo_Found = dsbudgetE.Tables("BudgetE").Select("BEID='" & MyDataBudgetE(j).Trim & "'")
                        gf_AddOrModifyBudgetExpense(If(lo_Found.Length > 0, "MODIFY", "ADD"), dsbudgetE, OleDbDataAdapter_BudgetE, MyDataBudgetE, MyDataBudgetE(j), j)
                        System.Windows.Forms.Application.DoEvents()
                    End If
                Next
            End If

        Catch ex As Exception
            fb_ReceiveBudgets = False
            ' Both tables are reverted whichever pass failed; a table not yet loaded is skipped by
            ' the Contains check.
            If dsbudgetA.Tables.Contains("BudgetA") Then dsbudgetA.Tables("BudgetA").RejectChanges()
            If dsbudgetE.Tables.Contains("BudgetE") Then dsbudgetE.Tables("BudgetE").RejectChanges()

        Finally
            If cmbA IsNot Nothing Then cmbA.Dispose()
            If cmbE IsNot Nothing Then cmbE.Dispose()
            If OleDbDataAdapter_BudgetA IsNot Nothing Then OleDbDataAdapter_BudgetA.Dispose()
            If OleDbDataAdapter_BudgetE IsNot Nothing Then OleDbDataAdapter_BudgetE.Dispose()
            ' Both detail arrays are cleared on every path, so a later receive cannot reuse them.
            MyDataBudgetA = Nothing
            MyDataBudgetE = Nothing
            objProg.UltraLabel1.Text = "Done!"
        End Try
    End Sub

    ''' <summary>
    ''' Before a budget is written: a missing manager follows the Missing Manager rule (False skips
    ''' the budget), and its fee schedules are added when missing.
    ''' </summary>
    Private Function fp_CheckBudgetLinks(ByVal li_Start As Integer) As Boolean
        ' li_Start is the offset of the budget record in MyDataBudget. Following the field list,
        ' offset 2 is FSID, offset 4 is EmployeeID and offset 7 is FSExpID.
        Dim ls_EmployeeID As String = MyDataBudget(li_Start + 4).Trim
        Dim lo_Cmd As OleDbCommand

        If ls_EmployeeID <> "" Then
            ' The "?" placeholder is bound by position, so the parameter name does not affect the
            ' match.
            lo_Cmd = New OleDbCommand("SELECT COUNT(*) FROM Employee WHERE EmployeeID=?;", cnGlobal)
            lo_Cmd.Parameters.AddWithValue("@EmployeeID", ls_EmployeeID)
            ' With Option Strict Off, the scalar is compared late-bound against 0; a count of 0
            ' means the employee is not stored.
            If lo_Cmd.ExecuteScalar() = 0 Then
                ' The prompt names the budget id from offset 0 and the employee id, and uses the
                ' three Missing Manager options to decide.
                If Not fp_AllowMissing(OptMENC, OptMEC, OptMEABC, "The " & gs_Budget_Cuslabels(0) & " " & MyDataBudget(li_Start).Trim & " being copied has an associated " & gs_Employee_CusLabels(0) & " " & ls_EmployeeID & vbNewLine & "who does not exist in your " & gs_Employee_CusLabels(0) & " records." & vbNewLine & vbNewLine & "Would you like to add this " & gs_Employee_CusLabels(0) & "?", " Creating " & gs_Employee_CusLabels(0) & "ID ...") Then
                    Return False
                End If
                ' The employee is added only after the prompt allows it, and before the budget is
                ' written.
                fp_AddMissingEmployee(ls_EmployeeID)
            End If
        End If

        ' This is reached only when the employee check passed, so a skipped budget adds no fee
        ' schedules. A blank FSID or FSExpID adds nothing.
        If MyDataBudget(li_Start + 2).Trim <> "" Then gp_AddMissingSFS(MyDataBudget(li_Start + 2).Trim)
        If MyDataBudget(li_Start + 7).Trim <> "" Then gp_AddMissingEFS(MyDataBudget(li_Start + 7).Trim)
        Return True
    End Function

#End Region

End Class
