' Merges group records and group-membership records, received as flat string arrays, into local
' OleDb tables for three kinds of group: expense, activity and employee. Each receive routine
' fills a DataSet through an adapter with a command builder. It walks its array in fixed-width
' strides, edits rows whose key already exists and adds the rest, and sends each change to the
' database at once with the adapter's Update. Expense and activity detail rows, and employee
' detail rows for groups already present, are added only when fp_ExecuteCountQuery finds no row
' with the same item and group pair. Progress goes to the passed frmSendReceive form's label and
' bar, and a success flag is left in fp_ReceiveXctGrp, fp_ReceiveActGrp or fp_ReceiveEmpGrp for
' the caller.
#Region " Imports "
Imports System
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.Data

Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Printing

#End Region
Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Declarations "

#Region "Datasets"

#End Region

#End Region
#Region " Receive Data from Internet (Expense Group)"
    ''' <summary>
    ''' Runs in two passes: expense groups from MyDataArrayXG, then expense group details from
    ''' MyDataArrayXGD. Errors jump to PROC_ERR. There, error number 5 counts as success, drops
    ''' unsaved detail rows and resumes at the statement after the one that failed; any other error
    ''' sets the flag False, shows a message box and ends the routine.
    ''' </summary>
    Sub fp_ReceiveExpenseGroup(ByRef objProg As frmSendReceive)
        On Error GoTo PROC_ERR

        Dim i As Integer
        Dim Msg As String
        Dim sGUID, sXGID, sXGDID, sAName, strSQL As String

        ' Each builder is replaced once an adapter exists; attaching a builder to an adapter is
        ' what gives Update its generated insert and update commands.
        Dim cmbGRPTran As New OleDbCommandBuilder()
        Dim cmbGRPDetailTran As New OleDbCommandBuilder()

        Dim iRecord As Integer = 0
        ' sSQL is a shared field, not a local, and is reused below for the detail table and the
        ' count queries.
        sSQL = "SELECT * FROM ExpenseGroup"

        Dim dRowXGID1, dRowXGID2 As DataRow
        Dim sErrSrDGID As String
        Dim sCmd As String

        OleDbDataAdapter_XDID = New OleDbDataAdapter(sSQL, cnGlobal)
        cmbGRPTran = New OleDbCommandBuilder(OleDbDataAdapter_XDID)
        ' Clearing first keeps rows from an earlier receive out of the Select lookups below.
        dsXGID.Clear()
        OleDbDataAdapter_XDID.Fill(dsXGID, "XGID")


        ' Each group takes two slots, id at i and name at i+1, so an array of 6 entries gives i =
        ' 0, 2, 4, three groups; the array length is expected to be a multiple of two.
        For i = 0 To UBound(MyDataArrayXG) Step 2

            ' Slots with an empty id are skipped, but the progress display below still refreshes
            ' for them.
            If MyDataArrayXG(i) <> "" Then

                iRecord = iRecord + 1

                objProg.UltraLabel1.Text = " Reading [" & gs_ExpenseCode_CusLabels(0) & " Group] Record " & iRecord & " of " & ETotal_Records

                sXGID = gf_CleanString(MyDataArrayXG(i))
                ' The lookup uses the cleaned id inside single quotes, while a new row stores the
                ' raw trimmed id.
                dRowXGID = dsXGID.Tables("XGID").Select("XGID='" & sXGID.Trim & "'")
                If dRowXGID.Length <= 0 Then
                    If MyDataArrayXG(i).Trim <> "" Then
                        dRowXGID1 = dsXGID.Tables("XGID").NewRow()
                        dRowXGID1("XGID") = MyDataArrayXG(i).Trim & ""
                        dRowXGID1("XGName") = MyDataArrayXG(i + 1).Trim & ""
                        dsXGID.Tables("XGID").Rows.Add(dRowXGID1)
                        ' Update on the whole table sends every pending change in it; because each
                        ' added row is flushed at once, only this row is pending.
                        OleDbDataAdapter_XDID.Update(dsXGID.Tables("XGID"))
                    End If

                Else
                    ' Updating all the fields
                    If MyDataArrayXG(i).Trim <> "" Then
                        ' Re-selects the same match, so dRowXGID(0) is the row found just above.
                        dRowXGID = dsXGID.Tables("XGID").Select("XGID='" & sXGID.Trim & "'")
                        dRowXGID(0).BeginEdit()

                        ' The edit branch writes the values untrimmed, whereas the insert branch
                        ' trims them.
                        dRowXGID(0)("XGID") = MyDataArrayXG(i)
                        dRowXGID(0)("XGName") = MyDataArrayXG(i + 1)

                        dRowXGID(0).EndEdit()

                        ' HasChanges looks at the whole DataSet, but Update(dRowXGID) sends only
                        ' the selected rows.
                        If dsXGID.HasChanges(DataRowState.Modified) Or dsXGID.HasChanges(DataRowState.Added) Then
                            OleDbDataAdapter_XDID.Update(dRowXGID)
                        End If
                    End If

                End If
                dRowXGID = Nothing
            End If

            objProg.Refresh()
            objProg.UltraLabel1.Text = " Reading [" & gs_ExpenseCode_CusLabels(0) & " Group] Record " & iRecord & " of " & ETotal_Records
            objProg.UltraProgressBar1.Value = iRecord
        Next

        dRowXGID = Nothing
        OleDbDataAdapter_XDID.Dispose()
        cmbGRPTran.Dispose()


        ' With no detail array the groups alone count as a successful receive.
        If MyDataArrayXGD Is Nothing Then
            fp_ReceiveXctGrp = True
            Exit Sub
        End If

        sSQL = "SELECT * FROM ExpenseGroupDetail"
        OleDbDataAdapter_XGD = New OleDbDataAdapter(sSQL, cnGlobal)
        cmbGRPDetailTran = New OleDbCommandBuilder(OleDbDataAdapter_XGD)
        dsXGD.Clear()
        OleDbDataAdapter_XGD.Fill(dsXGD, "XGD")
        strSQL = "SELECT * FROM Expense"
        oleDbDataAdapter_Exp = New OleDbDataAdapter(strSQL, cnGlobal)
        cmbGRPDetailTran = New OleDbCommandBuilder(oleDbDataAdapter_Exp)

        dsExpense.Clear()
        oleDbDataAdapter_Exp.Fill(dsExpense, "Expense_Grp")


        iRecord = 0
        ' Each detail takes three slots: detail GUID text at i, expense id at i+1 and group id at
        ' i+2; 9 entries give i = 0, 3, 6.
        For i = 0 To UBound(MyDataArrayXGD) Step 3

            If MyDataArrayXGD(i) <> "" Then
                sXGDID = gf_CleanString(MyDataArrayXGD(i))
                sAName = gf_CleanString(MyDataArrayXGD(i + 1))

                Dim dRowXGD1 As DataRow
                Dim sXGDGID As New System.Guid

                dsXGD.Tables("XGD").CaseSensitive = False

                ' OleDb binds "?" markers by position, so fp_ExecuteCountQuery must get the
                ' expense id first and the group id second.
                sSQL = "SELECT COUNT(*) from ExpenseGroupDetail WHERE ExpID=? "
                sSQL = sSQL & "AND XGID =? "
                sCmd = fp_ExecuteCountQuery(sSQL, MyDataArrayXGD(i + 1), MyDataArrayXGD(i + 2))

                ' The count comes back as text; only "0" leads to an insert, so a pair already
                ' stored is left unchanged and its detail id is not compared.
                If sCmd = "0" Then
                    If MyDataArrayXGD(i).Trim <> "" Then
                        dRowXGD1 = dsXGD.Tables("XGD").NewRow()
                        ' The GUID is built from the received text, so text that is not a GUID
                        ' raises an error and control goes to PROC_ERR.
                        sXGDGID = New System.Guid(MyDataArrayXGD(i))
                        dRowXGD1("XGDetailID") = sXGDGID

                        dRowXGD1("ExpID") = MyDataArrayXGD(i + 1).Trim & ""
                        dRowXGD1("XGID") = MyDataArrayXGD(i + 2).Trim & ""


                        dsXGD.Tables("XGD").Rows.Add(dRowXGD1)
                        OleDbDataAdapter_XGD.Update(dsXGD.Tables("XGD"))
                    End If

                End If

                dRowXGD = Nothing
            End If

            objProg.Refresh()
            ' iRecord is raised after it is shown, so the first triple shows "Record 0" and the
            ' third shows "Record 2".
            objProg.UltraLabel1.Text = " Reading [" & gs_ExpenseCode_CusLabels(0) & " Group] Record " & iRecord & " of " & ETotal_Records
            objProg.UltraProgressBar1.Value = iRecord
            iRecord = iRecord + 1
        Next

        dRowXGD = Nothing

        dRowExpense_Grp = Nothing
        OleDbDataAdapter_XGD.Dispose()
        cmbGRPDetailTran.Dispose()
        oleDbDataAdapter_Exp.Dispose()
        dsExpense.Dispose()
        fp_ReceiveXctGrp = True
        Application.DoEvents()
        Exit Sub

' Resume Next continues with the statement after the failing one, so after error 5 the loops go on
' where they were.
PROC_ERR:
        fp_ReceiveXctGrp = False
        If Err.Number = 5 Then
            fp_ReceiveXctGrp = True
            ' RejectChanges only undoes rows not yet sent; rows already written by earlier Update
            ' calls stay in the database.
            dsXGD.Tables("XGD").RejectChanges()
            Resume Next
        End If
        Msg = "Error Number : " & Err.Number
        Msg = Msg + vbCrLf + "Error Description :" & Err.Description
        Msg = Msg + vbCrLf + "Err Source : " & Err.Source

        Msg = Msg + vbCrLf + "Occurred in Receiving " & gs_ExpenseCode_CusLabels(0) & " Group and " & gs_ExpenseCode_CusLabels(0) & " Group details under module fp_receiveExpenseGroup."
        MsgBox(Msg)

        On Error Resume Next
    End Sub

#End Region

#Region " Receive data From Internet(Activity Group)"

    ''' <summary>
    ''' Same two-pass shape as the expense routine, using ActivityGroup with AGID and AGDesc, then
    ''' ActivityGroupDetail keyed by ActivityID and AGID. It also calls DoEvents in the group loop,
    ''' and its PROC_ERR handles error number 5 the same way.
    ''' </summary>
    Sub fp_ReceiveActivityGroup(ByRef objProg As frmSendReceive)
        On Error GoTo PROC_ERR

        Dim i As Integer
        Dim Msg As String

        Dim strSQL As String

        Dim sAGDID As String

        Dim sAName As String
        Dim cmbGRPTran As New OleDbCommandBuilder()
        Dim cmbGRPDetailTran As New OleDbCommandBuilder()

        Dim iRecord As Integer = 0
        sSQL = "SELECT * FROM ActivityGroup"

        Dim dRowAGID1, dRowAGID2 As DataRow
        Dim sErrSrDGID As String

        Dim sActivityID, sCmd As String

        OleDbDataAdapter_ADID = New OleDbDataAdapter(sSQL, cnGlobal)
        cmbGRPTran = New OleDbCommandBuilder(OleDbDataAdapter_ADID)
        dsAGID.Clear()
        OleDbDataAdapter_ADID.Fill(dsAGID, "AGID")

        ' Pairs again: activity group id at i, description at i+1.
        For i = 0 To UBound(MyDataArrayAG) Step 2

            If MyDataArrayAG(i) <> "" Then

                iRecord = iRecord + 1

                objProg.UltraLabel1.Text = " Reading " & gs_ActivityCode_CusLabels(0) & " Group Record " & iRecord & " of " & ATotal_Records

                sActivityID = gf_CleanString(MyDataArrayAG(i))
                dRowAGID = dsAGID.Tables("AGID").Select("AGID='" & sActivityID.Trim & "'")
                If dRowAGID.Length <= 0 Then
                    If MyDataArrayAG(i).Trim <> "" Then
                        dRowAGID1 = dsAGID.Tables("AGID").NewRow()
                        dRowAGID1("AGID") = MyDataArrayAG(i).Trim & ""
                        dRowAGID1("AGDesc") = MyDataArrayAG(i + 1).Trim & ""
                        dsAGID.Tables("AGID").Rows.Add(dRowAGID1)
                        ' Flushed per row so that each insert reaches the database before the next
                        ' record is looked up.
                        OleDbDataAdapter_ADID.Update(dsAGID.Tables("AGID"))
                    End If


                Else
                    ' Updating all the fields
                    If MyDataArrayAG(i).Trim <> "" Then
                        dRowAGID = dsAGID.Tables("AGID").Select("AGID='" & sActivityID.Trim & "'")
                        dRowAGID(0).BeginEdit()
                        dRowAGID(0)("AGID") = MyDataArrayAG(i)
                        dRowAGID(0)("AGDesc") = MyDataArrayAG(i + 1)
                        dRowAGID(0).EndEdit()

                        If dsAGID.HasChanges(DataRowState.Modified) Or dsAGID.HasChanges(DataRowState.Added) Then
                            ' Sends only the edited row found for this id.
                            OleDbDataAdapter_ADID.Update(dRowAGID)
                        End If
                    End If
                End If
                dRowAGID = Nothing
            End If

            objProg.Refresh()
            objProg.UltraLabel1.Text = " Reading " & gs_ActivityCode_CusLabels(0) & " Group Record " & iRecord & " of " & ATotal_Records

            objProg.UltraProgressBar1.Value = iRecord
            Application.DoEvents()
        Next

        dRowAGID = Nothing
        OleDbDataAdapter_ADID.Dispose()
        cmbGRPTran.Dispose()

        ' A missing detail array ends the routine with success once the groups are stored.
        If MyDataArrayAGD Is Nothing Then
            fp_ReceiveActGrp = True
            Exit Sub
        End If

        sSQL = "SELECT * FROM ActivityGroupDetail"
        OleDbDataAdapter_AGD = New OleDbDataAdapter(sSQL, cnGlobal)
        cmbGRPDetailTran = New OleDbCommandBuilder(OleDbDataAdapter_AGD)
        dsAGD.Clear()
        OleDbDataAdapter_AGD.Fill(dsAGD, "AGD")
        strSQL = "SELECT * FROM Activity"

        oleDbDataAdapter_Act = New OleDbDataAdapter(strSQL, cnGlobal)
        cmbGRPDetailTran = New OleDbCommandBuilder(oleDbDataAdapter_Act)

        dsActivity.Clear()

        oleDbDataAdapter_Act.Fill(dsActivity, "Activity_Grp")

        iRecord = 0
        ' Triples: detail GUID at i, activity id at i+1, group id at i+2.
        For i = 0 To UBound(MyDataArrayAGD) Step 3

            If MyDataArrayAGD(i) <> "" Then
                sAGDID = gf_CleanString(MyDataArrayAGD(i))
                sAName = gf_CleanString(MyDataArrayAGD(i + 1))

                Dim dRowAGD1 As DataRow
                Dim sAGDGID As New System.Guid

                dsAGD.Tables("AGD").CaseSensitive = False
                dRowAGD = dsAGD.Tables("AGD").Select("AGDetailID='%" & sAGDID.Trim & "%'")

                sSQL = "SELECT COUNT(*) from ActivityGroupDetail WHERE ActivityID=? "
                sSQL = sSQL & "AND AGID =? "
                ' Parameter order follows the "?" markers: ActivityID first, then AGID.
                sCmd = fp_ExecuteCountQuery(sSQL, MyDataArrayAGD(i + 1), MyDataArrayAGD(i + 2))

                ' A non-zero count skips the triple, so an existing pair is never duplicated or
                ' modified.
                If sCmd = "0" Then
                    If MyDataArrayAGD(i).Trim <> "" Then
                        dRowAGD1 = dsAGD.Tables("AGD").NewRow()
                        sAGDGID = New System.Guid(MyDataArrayAGD(i))
                        dRowAGD1("AGDetailID") = sAGDGID

                        dRowAGD1("ActivityID") = MyDataArrayAGD(i + 1).Trim & ""
                        dRowAGD1("AGID") = MyDataArrayAGD(i + 2).Trim & ""

                        dsAGD.Tables("AGD").Rows.Add(dRowAGD1)
                        OleDbDataAdapter_AGD.Update(dsAGD.Tables("AGD"))
                    End If

                End If
                dRowAGD = Nothing
            End If

            objProg.Refresh()
            objProg.UltraLabel1.Text = " Reading [" & gs_ActivityCode_CusLabels(0) & " Group] Record " & iRecord & " of " & ATotal_Records
            objProg.UltraProgressBar1.Value = iRecord
            ' Raised after display, as in the expense details, so the label lags the record by
            ' one.
            iRecord = iRecord + 1

        Next

        dRowAGD = Nothing

        dRowActivity_Grp = Nothing


        OleDbDataAdapter_AGD.Dispose()
        cmbGRPDetailTran.Dispose()

        oleDbDataAdapter_Act.Dispose()
        dsActivity.Dispose()
        fp_ReceiveActGrp = True
        Application.DoEvents()
        Exit Sub

PROC_ERR:
        fp_ReceiveActGrp = False
        If Err.Number = 5 Then
            fp_ReceiveActGrp = True
            dsAGD.Tables("AGD").RejectChanges()
            Resume Next
        End If
        Msg = "Error Number : " & Err.Number
        Msg = Msg + vbCrLf + "Error Description :" & Err.Description
        Msg = Msg + vbCrLf + "Err Source : " & Err.Source

        Msg = Msg + vbCrLf + "Occurred in Receiving" & gs_ActivityCode_CusLabels(0) & " Group and " & gs_ActivityCode_CusLabels(0) & " Group details under module fp_receiveActivityGroup"
        MsgBox(Msg)

        On Error Resume Next

    End Sub

#End Region
#Region " Receive Data from Internet (Employee Group)"

    ''' <summary>
    ''' Handles employee groups in triples (id, name, vendor flag). For each group it scans the
    ''' whole MyDataArrayEGD for members of that group, so detail rows are handled inside the group
    ''' loop and not in a separate pass. Errors are caught by Try/Catch rather than On Error, and
    ''' the Finally block always disposes the adapters and shows "Done!".
    ''' </summary>
    Sub fp_ReceiveEmployeeGroup(ByRef objProg As frmSendReceive)
        Dim cmbGRPTran As New OleDbCommandBuilder()
        Dim cmbGRPDetailTran As New OleDbCommandBuilder()
        Dim iRecord As Integer = 0
        Dim sIsVendorGrp As Boolean = False
        Dim sTempGrpDesc As String
        Dim iPos As Integer = 0

        Dim iRecord1 As Integer = 0
        Dim IsVendorGroupB As Boolean = False
        Try
            sSQL = "SELECT * FROM EmployeeGroup;"
            OleDbDataAdapter_EDID = New OleDbDataAdapter(sSQL, cnGlobal)
            cmbGRPTran = New OleDbCommandBuilder(OleDbDataAdapter_EDID)
            dsEGID.Clear()
            OleDbDataAdapter_EDID.Fill(dsEGID, "EGID")

            sSQL = "SELECT * FROM EmployeeGroupDetail;"
            OleDbDataAdapter_EGD = New OleDbDataAdapter(sSQL, cnGlobal)
            cmbGRPDetailTran = New OleDbCommandBuilder(OleDbDataAdapter_EGD)

            dsEGD.Clear()
            OleDbDataAdapter_EGD.Fill(dsEGD, "EGD")

            ' Groups take three slots: id at i, name at i+1, vendor flag at i+2; 6 entries give i
            ' = 0 and 3.
            For i As Integer = 0 To UBound(MyDataArrayEG) Step 3

                If MyDataArrayEG(i) <> "" Then

                    iRecord = iRecord + 1

                    objProg.UltraLabel1.Text = " Reading [" & gs_Employee_CusLabels(0) & " Group] Record " & iRecord & " of " & EVTotal_Records


                    Dim sEmpID As String
                    Dim sEGDID As String
                    Dim sEGID As String
                    Dim dRowEGD1, dRowEGD2, dRowEGID1 As DataRow
                    Dim sEGDGID As System.Guid
                    ' Inserting and Updating Employee Group Table

                    sEGID = gf_CleanString(MyDataArrayEG(i))

                    If CType((MyDataArrayEG(i + 2).Trim & ""), String) = "-1" Then
                        IsVendorGroupB = True
                    Else
                        IsVendorGroupB = False
                    End If

                    dRowEGID = dsEGID.Tables("EGID").Select("EGID='" & sEGID.Trim & "'")


                    ' An existing group is edited and its members are added only when the count
                    ' query finds none; a new group is added and all its members are inserted with
                    ' no count check.
                    If dRowEGID.Length > 0 Then
                        If MyDataArrayEG(i).Trim <> "" Then
                            dRowEGID(0).BeginEdit()
                            dRowEGID(0)("EGID") = MyDataArrayEG(i)
                            dRowEGID(0)("EGName") = MyDataArrayEG(i + 1)
                            If CType((MyDataArrayEG(i + 2).Trim & ""), String) <> "" Then  ' Value of Type.Null Casting to String is not Valid
                                dRowEGID(0)("IsVendorGroup") = MyDataArrayEG(i + 2)
                            End If
                            ' IsInActive is forced to 0, so receiving a group makes it active
                            ' again.
                            dRowEGID(0)("IsInActive") = 0
                            dRowEGID(0).EndEdit()
                            OleDbDataAdapter_EDID.Update(dRowEGID)

                            ' Inserting and Updating Employee Group Detail Table

                            If MyDataArrayEGD IsNot Nothing Then
                                Dim j As Integer
                                ' The detail scan stops at the first empty detail id, so entries
                                ' after an empty slot are never read for any group.
                                For j = 0 To UBound(MyDataArrayEGD) Step 3
                                    If MyDataArrayEGD(j) = "" Then
                                        Exit For
                                    End If

                                    sEGDID = gf_CleanString(MyDataArrayEGD(j))
                                    sEmpID = gf_CleanString(MyDataArrayEGD(j + 1))
                                    sTempGrpDesc = gf_CleanString(MyDataArrayEGD(j + 2))

                                    ' Matching here ignores case and surrounding spaces, so a
                                    ' detail group "abc " matches group "ABC"; the new-group
                                    ' branch below compares exactly.
                                    If MyDataArrayEGD(j + 2).Trim.ToUpper = sEGID.Trim.ToUpper Then
                                        dsEGD.Tables("EGD").CaseSensitive = False
                                        sSQL = "SELECT COUNT(*) from EmployeeGroupDetail WHERE EmployeeID=? "
                                        sSQL = sSQL & "AND EGID =? "


                                        ' Parameters bind by position: EmployeeID, then EGID.
                                        If fp_ExecuteCountQuery(sSQL, MyDataArrayEGD(j + 1), MyDataArrayEGD(j + 2)) = "0" Then
                                            dRowEGD1 = dsEGD.Tables("EGD").NewRow()
                                            sEGDGID = New System.Guid(MyDataArrayEGD(j).ToString.ToUpper)
                                            dRowEGD1("EGDetailID") = sEGDGID
                                            dRowEGD1("EmployeeID") = MyDataArrayEGD(j + 1).Trim & ""
                                            dRowEGD1("EGID") = MyDataArrayEGD(j + 2).Trim & ""
                                            ' LastUpdated gets today's date with no time part.
                                            dRowEGD1("LastUpdated") = Date.Today
                                            dsEGD.Tables("EGD").Rows.Add(dRowEGD1)

                                            OleDbDataAdapter_EGD.Update(dsEGD.Tables("EGD"))

                                        End If
                                        dRowEGD = Nothing
                                    End If

                                Next
                            End If
                        End If


                    Else

                        If MyDataArrayEG(i).Trim <> "" Then
                            dRowEGID1 = dsEGID.Tables("EGID").NewRow
                            dRowEGID1("EGID") = MyDataArrayEG(i).Trim & ""
                            dRowEGID1("EGName") = MyDataArrayEG(i + 1).Trim & ""
                            If CType((MyDataArrayEG(i + 2).Trim & ""), String) <> "" Then  ' Value of Type.Null Casting to String is not Valid
                                dRowEGID1("IsVendorGroup") = MyDataArrayEG(i + 2).Trim & ""
                            End If
                            dRowEGID1("IsInActive") = 0
                            dsEGID.Tables("EGID").Rows.Add(dRowEGID1)
                            OleDbDataAdapter_EDID.Update(dsEGID.Tables("EGID"))

                            ' Inserting and Updating Employee Group Detail Table

                            If MyDataArrayEGD IsNot Nothing Then
                                For j As Integer = 0 To UBound(MyDataArrayEGD) Step 3
                                    If MyDataArrayEGD(j) = "" Then
                                        Exit For
                                    End If

                                    ' No count check here, so a detail id already in the table
                                    ' makes Update raise, which the Catch block handles.
                                    If MyDataArrayEGD(j + 2) = sEGID Then


                                        sEGDID = gf_CleanString(MyDataArrayEGD(j))
                                        sEmpID = gf_CleanString(MyDataArrayEGD(j + 1))


                                        dRowEGD2 = dsEGD.Tables("EGD").NewRow()

                                        sEGDGID = New System.Guid(MyDataArrayEGD(j))
                                        dRowEGD2("EGDetailID") = sEGDGID
                                        dRowEGD2("EmployeeID") = MyDataArrayEGD(j + 1).Trim & ""
                                        dRowEGD2("EGID") = MyDataArrayEGD(j + 2).Trim & ""
                                        dRowEGD2("LastUpdated") = Date.Today
                                        dsEGD.Tables("EGD").Rows.Add(dRowEGD2)


                                        OleDbDataAdapter_EGD.Update(dsEGD.Tables("EGD"))


                                    End If
                                Next
                            End If
                        End If
                    End If
                    dRowEGID = Nothing
                End If
                objProg.Refresh()
                objProg.UltraLabel1.Text = " Reading [" & gs_Employee_CusLabels(0) & " Group] Record " & iRecord & " of " & EVTotal_Records

                objProg.UltraProgressBar1.Value = iRecord
                Application.DoEvents()
                dRowEGID = Nothing
                ' The flag is set True after each group record; only the Catch block sets it
                ' False.
                fp_ReceiveEmpGrp = True
            Next


        Catch oExcept As System.Exception
            fp_ReceiveEmpGrp = False

            ' Only exceptions whose Source is the JET engine get the duplicate-value message;
            ' others just set the flag False and roll back.
            If oExcept.Source = "Microsoft JET Database Engine" Then
                MessageBox.Show("The Changes would create a duplicate value!", _
                                "BillQuick eTools 2008", MessageBoxButtons.OK)
            End If
            ' RejectChanges undoes unsent rows in memory; groups and details already sent by
            ' earlier Update calls remain in the database.
            If dsEGD.HasChanges(DataRowState.Modified) Or dsEGD.HasChanges(DataRowState.Added) Then
                dsEGD.Tables("EGD").RejectChanges()
            End If

            If dsEGID.HasChanges(DataRowState.Modified) Or dsEGID.HasChanges(DataRowState.Added) Then
                dsEGID.Tables("EGID").RejectChanges()
            End If

        Finally

            OleDbDataAdapter_EGD.Dispose()
            cmbGRPDetailTran.Dispose()
            OleDbDataAdapter_EDID.Dispose()
            cmbGRPTran.Dispose()
            objProg.UltraLabel1.Text = "Done!"
            Application.DoEvents()

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Fills a DataTable from a COUNT query with two values bound by position (the parameter names
    ''' are not used for matching under OleDb) and returns the first cell as text, such as "0" or
    ''' "2". Callers compare the result with the string "0", and the adapter and table are disposed
    ''' even if Fill throws.
    ''' </summary>
    Private Function fp_ExecuteCountQuery(ByVal sQuery As String, ByVal sItemID As String, ByVal sGroupID As String) As String
        Dim daCount As New OleDbDataAdapter(sQuery, cnGlobal)
        Dim dtCount As New DataTable()
        Try
            daCount.SelectCommand.Parameters.AddWithValue("@ItemID", sItemID)
            daCount.SelectCommand.Parameters.AddWithValue("@GroupID", sGroupID)
            daCount.Fill(dtCount)
            Return dtCount.Rows(0)(0).ToString()
        Finally
            daCount.Dispose()
            dtCount.Dispose()
        End Try
    End Function

End Class
