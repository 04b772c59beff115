' Counts the records that each tab's saved filter query would select, shows the count on that
' tab's label, and turns the Send and View buttons on or off to match. Given a tab key, fp_BuildRS
' opens the shared connection cnGlobal if it is closed. It then either zeroes that tab's counters
' when the tab's filter string is empty, or runs a COUNT(*) built from the WHERE part of the
' filter. Some tabs also count the rows of extra queries (contacts, security, the FS, ES and
' budget sets) by reading each result to the end. The counters are declared outside this method
' and keep their values between calls, and at the end all of them are folded into Total_Size as a
' size estimate in kilobytes. Errors go to gp_ExceptionHandler instead of being thrown to the
' caller.
Imports System.Data.OleDb
Partial Module mdlGproc

    '********************************************************************
    Public Sub fp_BuildRS(ByVal TabName As String)
        ' strEST holds the base COUNT(*) statement for the current tab, and tmp1 and tmp hold the
        ' sliced filter tail and the combined statement.
        Dim strEST, tmp, tmp1 As String
        ' cmdTRCount is reused for every count outside the client tab and is set to Nothing after
        ' each use.
        Dim cmdTRCount As OleDbCommand
        Dim l_no As Integer
        Dim strTemp As String
        Dim cmdClientCount As OleDbCommand
        Dim rsClientContactCount As OleDbDataReader
        ' i_contact_count starts at zero on each call because VB zero-initialises locals.
        Dim i_contact_count As Integer
        Try
            ' Only a Closed connection is opened, so an open one is reused and every command below
            ' runs on the same cnGlobal.
            If cnGlobal.State = ConnectionState.Closed Then
                cnGlobal.Open()
            End If

            ' A TabName that matches no case leaves every counter unchanged, but Total_Size is
            ' still recomputed below.
            Select Case TabName
                Case "CLIENT"
                    ' An empty filter means nothing is selected, so the counters are zeroed
                    ' without a query and the label and buttons keep their previous state.
                    If sSQLCl = "" Then
                        rsCLCount = 0
                        rsCliContactCount = 0
                    Else
                        strEST = "Select Count(*) from Client"
                        ' The count statement reuses the filter's WHERE clause, so it counts
                        ' exactly the rows the filter selects.
                        l_no = sSQLCl.IndexOf("WHERE")
                        ' IndexOf gives -1 when WHERE is absent (or 0 when the text starts with
                        ' it); in both cases the whole Client table is counted.
                        If Not (l_no <= 0) Then
                            ' Mid is 1-based while IndexOf is 0-based, so the slice starts one
                            ' character early and keeps the space before WHERE, e.g. "SELECT *
                            ' FROM Client WHERE a=1" gives l_no 21 and " WHERE a=1", which joins
                            ' strEST without an added space.
                            tmp1 = Mid(sSQLCl, l_no)
                            tmp = strEST & tmp1
                            cmdClientCount = New OleDb.OleDbCommand(tmp, cnGlobal)
                        Else
                            cmdClientCount = New OleDb.OleDbCommand(strEST, cnGlobal)
                        End If
                        ' ExecuteScalar returns the single COUNT(*) value, converted here to
                        ' Integer.
                        rsCLCount = CType(cmdClientCount.ExecuteScalar(), Integer)

                        cmdClientCount = Nothing
                        frmMainUpdate.DefInstance.lblClient.Text = " Selected Records = " & rsCLCount
                        ' Send and View are enabled only when the filter matched at least one
                        ' record.
                        If (rsCLCount > 0) Then
                            strTemp = "Based on your filters, " & rsCLCount & " records were found." & vbLf
                            strTemp = strTemp & "You can now email them by clicking on the Send button below" & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            strTemp = "Based on your filters, NO records were found." & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                        ' The contact count is taken only when the checkbox is ticked; otherwise
                        ' rsCliContactCount keeps the value from an earlier call.
                        If frmMainUpdate.DefInstance.ChkClientContact.Checked Then
                            Try
                                cmdClientCount = New OleDb.OleDbCommand
                                With cmdClientCount
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    ' sSQLCliContact runs exactly as stored, so its rows are
                                    ' counted by reading them instead of through COUNT(*).
                                    .CommandText = sSQLCliContact
                                    rsClientContactCount = .ExecuteReader()
                                End With

                                ' Each Read moves one row forward and returns False past the end,
                                ' so the loop yields the row count, which is zero for an empty
                                ' result.
                                Do While rsClientContactCount.Read = True
                                    i_contact_count = i_contact_count + 1
                                Loop
                                rsCliContactCount = i_contact_count
                                ' The reader is closed before the command is disposed, so the
                                ' shared connection is free for the next command.
                                rsClientContactCount.Close()
                                cmdClientCount.Dispose()
                                cmdClientCount = Nothing
                            Catch ex As Exception
                                ' On failure, any reader still open is closed so cnGlobal can
                                ' serve later commands, the error is reported here, and the method
                                ' goes on to Total_Size.
                                If Not rsClientContactCount Is Nothing AndAlso Not rsClientContactCount.IsClosed Then rsClientContactCount.Close()
                                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
                            End Try
                        End If
                    End If
                Case "EmpVen"
                    ' The label is reset to show no number when there is no employee or vendor
                    ' filter.
                    If sSQLEV = "" Then
                        rsEVCount = 0
                        frmMainUpdate.DefInstance.lblempven.Text = "Selected Records ="
                    Else
                        strEST = "SELECT COUNT(*) FROM Employee "
                        ' This filter is sliced at its first "(" instead of at a WHERE keyword.
                        l_no = sSQLEV.IndexOf("(")
                        If Not (l_no <= 0) Then
                            ' Because Mid is 1-based, the slice begins with the character just
                            ' before the first "(".
                            strTemp = Mid(sSQLEV, l_no)
                            ' The last character of the slice is then dropped, so the result runs
                            ' from just before the first "(" to the second-to-last character of
                            ' sSQLEV.
                            strTemp = Left(strTemp, strTemp.Length - 1)
                            ' " WHERE " is added here because the slice has no WHERE keyword of
                            ' its own.
                            tmp = strEST & " WHERE " & strTemp
                            cmdTRCount = New OleDb.OleDbCommand(tmp, cnGlobal)
                        Else
                            cmdTRCount = New OleDb.OleDbCommand(strEST, cnGlobal)
                        End If
                        rsEVCount = CType(cmdTRCount.ExecuteScalar(), Integer)
                        ' The security count runs only when its checkbox is checked, and it reuses
                        ' cmdTRCount before that command is released.
                        If frmMainUpdate.DefInstance.ChkSecurity.CheckState = CheckState.Checked Then
                            Try
                                ' When sSQLSec has text, its select list is replaced by COUNT(*)
                                ' and everything from FROM onward is kept, e.g. "SELECT a, b FROM
                                ' T WHERE c=1" becomes "SELECT COUNT(*) FROM T WHERE c=1".
                                If Not sSQLSec = "" Then
                                    strEST = "SELECT COUNT(*) " & sSQLSec.Substring(sSQLSec.IndexOf("FROM"))
                                End If
                                ' With an empty sSQLSec, strEST still holds the unfiltered
                                ' Employee count, so rsSecCount becomes the total number of
                                ' Employee rows.
                                cmdTRCount.CommandText = strEST
                                ' rsSecCount is converted with CLng and is one of the terms in
                                ' Total_Size.
                                rsSecCount = CLng(cmdTRCount.ExecuteScalar())
                            Catch ex As Exception
                                ' The local handler means a failed security count still lets
                                ' rsEVCount reach the label and buttons below.
                                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
                            End Try

                        End If

                        cmdTRCount = Nothing
                        frmMainUpdate.DefInstance.lblempven.Text = " Selected Records = " & rsEVCount
                        If (rsEVCount > 0) Then
                            strTemp = "Based on your filters, " & rsEVCount & " records were found." & vbLf
                            strTemp = strTemp & "You can now email them by clicking on the Send button below" & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            strTemp = "Based on your filters, NO records were found." & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                    End If
                ' The group tab shares rsEVCount and lblempven with the EmpVen tab, so whichever
                ' of the two ran last decides the shown count.
                Case "EmpOrVenGrp"
                    If sSQLEGID = "" Then
                        rsEVCount = 0
                        frmMainUpdate.DefInstance.lblempven.Text = "Selected Records ="
                    Else
                        ' The group filter is sliced at "(" the same way as the EmpVen filter and
                        ' placed after " Where ".
                        l_no = sSQLEGID.IndexOf("(")
                        ' Or evaluates both options, and either option counts against the
                        ' EmployeeGroup table.
                        If frmMainUpdate.DefInstance.OptEmpGrp.Checked Or frmMainUpdate.DefInstance.OptVenGrp.Checked Then
                            strEST = "Select Count(*) from EmployeeGroup"
                        End If
                        If Not (l_no <= 0) Then
                            strTemp = Mid(sSQLEGID, l_no)
                            strTemp = Left(strTemp, strTemp.Length - 1)
                            If frmMainUpdate.DefInstance.OptEmpGrp.Checked Or frmMainUpdate.DefInstance.OptVenGrp.Checked Then
                                tmp = strEST & " Where " & strTemp
                                cmdTRCount = New OleDb.OleDbCommand(tmp, cnGlobal)
                            End If
                        Else
                            cmdTRCount = New OleDb.OleDbCommand(strEST, cnGlobal)
                        End If
                        ' The group count overwrites rsEVCount, which is the value Total_Size
                        ' multiplies by Len(EV1).
                        rsEVCount = CType(cmdTRCount.ExecuteScalar(), Integer)
                        cmdTRCount = Nothing
                        frmMainUpdate.DefInstance.lblempven.Text = " Selected Records = " & rsEVCount
                        If (rsEVCount > 0) Then
                            strTemp = "Based on your filters, " & rsEVCount & " records were found." & vbLf
                            strTemp = strTemp & "You can now email them by clicking on the Send button below" & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            strTemp = "Based on your filters, NO records were found." & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                    End If
                ' ActGrp shares rsACCount and LblActivity with the ACTIVITY tab, so each one
                ' overwrites the other's count.
                Case "ActGrp"
                    If sSQLAGID = "" Then
                        rsACCount = 0
                        frmMainUpdate.DefInstance.LblActivity.Text = "Selected Records ="
                    Else
                        ' The activity group filter is sliced at "(" the same way as the EmpVen
                        ' filter.
                        l_no = sSQLAGID.IndexOf("(")
                        If frmMainUpdate.DefInstance.optActiivtyGrp.Checked Then
                            strEST = "Select Count(*) from ActivityGroup"
                        End If
                        If Not (l_no <= 0) Then
                            strTemp = Mid(sSQLAGID, l_no)
                            strTemp = Left(strTemp, strTemp.Length - 1)
                            If frmMainUpdate.DefInstance.optActiivtyGrp.Checked Then
                                tmp = strEST & " Where " & strTemp
                                cmdTRCount = New OleDb.OleDbCommand(tmp, cnGlobal)
                            End If
                        Else
                            cmdTRCount = New OleDb.OleDbCommand(strEST, cnGlobal)
                        End If
                        ' Total_Size uses this count with Len(AC1), the same as for the ACTIVITY
                        ' tab.
                        rsACCount = CType(cmdTRCount.ExecuteScalar(), Integer)
                        cmdTRCount = Nothing
                        frmMainUpdate.DefInstance.LblActivity.Text = " Selected Records = " & rsACCount
                        If (rsACCount > 0) Then
                            strTemp = "Based on your filters, " & rsACCount & " records were found." & vbLf
                            strTemp = strTemp & "You can now email them by clicking on the Send button below" & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            strTemp = "Based on your filters, NO records were found." & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                    End If

                ' ExpGrp shares rsECCount and LblExpense with the EXP tab.
                Case "ExpGrp"
                    If sSQLEXGID = "" Then
                        rsECCount = 0
                        frmMainUpdate.DefInstance.LblExpense.Text = "Selected Records ="
                    Else
                        ' The expense group filter is sliced at "(" the same way as the EmpVen
                        ' filter.
                        l_no = sSQLEXGID.IndexOf("(")
                        If frmMainUpdate.DefInstance.optExpenseGrp.Checked Then
                            strEST = "Select Count(*) from ExpenseGroup"
                        End If
                        If Not (l_no <= 0) Then
                            strTemp = Mid(sSQLEXGID, l_no)
                            strTemp = Left(strTemp, strTemp.Length - 1)
                            If frmMainUpdate.DefInstance.optExpenseGrp.Checked Then
                                tmp = strEST & " Where " & strTemp
                                cmdTRCount = New OleDb.OleDbCommand(tmp, cnGlobal)
                            End If
                        Else
                            cmdTRCount = New OleDb.OleDbCommand(strEST, cnGlobal)
                        End If
                        rsECCount = CType(cmdTRCount.ExecuteScalar(), Integer)
                        cmdTRCount = Nothing
                        frmMainUpdate.DefInstance.LblExpense.Text = " Selected Records = " & rsECCount
                        If (rsECCount > 0) Then
                            strTemp = "Based on your filters, " & rsECCount & " records were found." & vbLf
                            strTemp = strTemp & "You can now email them by clicking on the Send button below" & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            strTemp = "Based on your filters, NO records were found." & vbLf
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                    End If
                ' All the counts that depend on the project selection are zeroed along with it, so
                ' none of them keeps a stale value from an earlier filter.
                Case "PROJ"
                    If sSQLPr = "" Then
                        rsPRCount = 0
                        rsFSPRcount = 0
                        rsFSDCount = 0
                        rsEFSDCount = 0
                        rsEFSPRcount = 0
                        rsBudgetCount = 0
                        rsBudgetACount = 0
                        rsBudgetECount = 0
                    Else
                        strEST = "Select Count(*) from Project"
                        ' The project filter is sliced at WHERE the same way as the client filter.
                        l_no = sSQLPr.IndexOf("WHERE")
                        If Not (l_no <= 0) Then
                            tmp1 = Mid(sSQLPr, l_no)
                            tmp = strEST & tmp1
                            cmdTRCount = New OleDb.OleDbCommand(tmp, cnGlobal)
                        Else
                            cmdTRCount = New OleDb.OleDbCommand(strEST, cnGlobal)
                        End If
                        rsPRCount = CType(cmdTRCount.ExecuteScalar(), Integer)
                        cmdTRCount = Nothing
                        ' The buttons are set before the extra counts run, so they depend only on
                        ' the project count.
                        If rsPRCount > 0 Then
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                        frmMainUpdate.DefInstance.LblProject.Text = " Selected Records = " & rsPRCount
                        ' These readers and counters are local to this branch, and each d_row
                        ' counter starts at zero.
                        Dim cmdFSPR, cnFSD As OleDbCommand
                        Dim rsFSPR, rsFSD, rsEFSPR, rsEFSD As OleDbDataReader
                        Dim d_rowFSPR, d_rowFSD, d_rowEFSPR, d_rowEFSD As Integer
                        Dim d_rowBudget, d_rowBudgetA, d_rowBudgetE As Integer
                        Dim cmdBudget, cmdBudgetA, cmdBudgetE As OleDbCommand
                        Dim rsBudget, rsBudgetA, rsBudgetE As OleDbDataReader
                        'Filter for FSPR and FSD Checkbox checks
                        If frmMainUpdate.DefInstance.ChkFSPR.CheckState = CheckState.Checked Then
                            ' The FS pair runs two stored queries, sSQLFSID and then sSQLFSD, one
                            ' after the other on cnGlobal.
                            Try
                                cmdFSPR = New OleDb.OleDbCommand()
                                cnFSD = New OleDbCommand()

                                With cmdFSPR
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    .CommandText = sSQLFSID
                                    rsFSPR = .ExecuteReader()
                                End With
                                Do While rsFSPR.Read = True
                                    d_rowFSPR = d_rowFSPR + 1
                                Loop
                                rsFSPRcount = d_rowFSPR
                                ' The first reader is closed before the second command executes on
                                ' the same connection.
                                rsFSPR.Close()
                                cmdFSPR.Dispose()
                                cmdFSPR = Nothing
                                With cnFSD
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    .CommandText = sSQLFSD
                                    rsFSD = .ExecuteReader()
                                End With

                                Do While rsFSD.Read = True
                                    d_rowFSD = d_rowFSD + 1
                                Loop
                                rsFSDCount = d_rowFSD
                                rsFSD.Close()
                                cnFSD.Dispose()
                                cnFSD = Nothing
                            Catch ex As Exception
                                ' The handler closes whichever reader is still open; if the first
                                ' query fails, rsFSDCount keeps its value from an earlier call.
                                If Not rsFSPR Is Nothing AndAlso Not rsFSPR.IsClosed Then rsFSPR.Close()
                                If Not rsFSD Is Nothing AndAlso Not rsFSD.IsClosed Then rsFSD.Close()
                                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
                            End Try
                        End If


                        ' The ES pair uses the same read-and-count pattern with sSqlEFSID and
                        ' sSqlEFSD, and these two counts are not terms in Total_Size.
                        If frmMainUpdate.DefInstance.ChkESPR.CheckState = CheckState.Checked Then
                            Try
                                Dim cmdEFSPR, cmdEFSD As OleDbCommand
                                cmdEFSPR = New OleDb.OleDbCommand()
                                cmdEFSD = New OleDbCommand()

                                With cmdEFSPR
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    .CommandText = sSqlEFSID
                                    rsEFSPR = .ExecuteReader()
                                End With
                                Do While rsEFSPR.Read = True
                                    d_rowEFSPR = d_rowEFSPR + 1
                                Loop
                                rsEFSPRcount = d_rowEFSPR
                                rsEFSPR.Close()
                                cmdEFSPR.Dispose()
                                cmdEFSPR = Nothing

                                With cmdEFSD
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    .CommandText = sSqlEFSD
                                    rsEFSD = .ExecuteReader()
                                End With
                                Do While rsEFSD.Read = True
                                    d_rowEFSD = d_rowEFSD + 1
                                Loop

                                rsEFSDCount = d_rowEFSD
                                rsEFSD.Close()
                                cmdEFSD.Dispose()
                                cmdEFSD = Nothing

                            Catch ex As Exception
                                If Not rsEFSPR Is Nothing AndAlso Not rsEFSPR.IsClosed Then rsEFSPR.Close()
                                If Not rsEFSD Is Nothing AndAlso Not rsEFSD.IsClosed Then rsEFSD.Close()
                                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
                            End Try
                        End If

                        ' The three budget queries run in order on cnGlobal, and their counts are
                        ' not terms in Total_Size.
                        If frmMainUpdate.DefInstance.ChkBPR.CheckState = CheckState.Checked Then
                            Try
                                cmdBudget = New OleDb.OleDbCommand()
                                cmdBudgetA = New OleDb.OleDbCommand()
                                cmdBudgetE = New OleDb.OleDbCommand()

                                With cmdBudget
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    .CommandText = sSQLBud
                                    rsBudget = .ExecuteReader()
                                End With
                                Do While rsBudget.Read = True
                                    d_rowBudget = d_rowBudget + 1
                                Loop
                                rsBudgetCount = d_rowBudget
                                rsBudget.Close()
                                cmdBudget.Dispose()
                                cmdBudget = Nothing
                                With cmdBudgetA
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    .CommandText = sSQLBudA
                                    rsBudgetA = .ExecuteReader()
                                End With
                                Do While rsBudgetA.Read = True
                                    d_rowBudgetA = d_rowBudgetA + 1
                                Loop
                                rsBudgetACount = d_rowBudgetA
                                rsBudgetA.Close()
                                cmdBudgetA.Dispose()
                                cmdBudgetA = Nothing

                                With cmdBudgetE
                                    .Connection = cnGlobal
                                    .CommandType = CommandType.Text
                                    .CommandText = sSQLBudE
                                    rsBudgetE = .ExecuteReader()
                                End With
                                Do While rsBudgetE.Read = True
                                    d_rowBudgetE = d_rowBudgetE + 1
                                Loop

                                rsBudgetECount = d_rowBudgetE
                                rsBudgetE.Close()
                                cmdBudgetE.Dispose()
                                cmdBudgetE = Nothing

                            Catch ex As Exception
                                ' Any of the three budget readers left open by a failure is closed
                                ' here, and any counts taken before the failure keep their new
                                ' values.
                                If Not rsBudget Is Nothing AndAlso Not rsBudget.IsClosed Then rsBudget.Close()
                                If Not rsBudgetA Is Nothing AndAlso Not rsBudgetA.IsClosed Then rsBudgetA.Close()
                                If Not rsBudgetE Is Nothing AndAlso Not rsBudgetE.IsClosed Then rsBudgetE.Close()
                                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
                            End Try
                        End If

                        ' The label is written again after the extra counts, with the same project
                        ' count as before.
                        frmMainUpdate.DefInstance.LblProject.Text = " Selected Records = " & rsPRCount

                    End If

                Case "ACTIVITY"
                    ' The ACTIVITY tab has no extra counts, so only rsACCount and the activity
                    ' label change.
                    If sSQLAc = "" Then
                        rsACCount = 0
                    Else
                        strEST = "Select Count(*) from Activity"
                        ' The activity filter is sliced at WHERE the same way as the client
                        ' filter.
                        l_no = sSQLAc.IndexOf("WHERE")
                        If Not (l_no <= 0) Then
                            tmp1 = Mid(sSQLAc, l_no)
                            tmp = strEST & tmp1
                            cmdTRCount = New OleDb.OleDbCommand(tmp, cnGlobal)
                        Else
                            cmdTRCount = New OleDb.OleDbCommand(strEST, cnGlobal)
                        End If
                        rsACCount = CType(cmdTRCount.ExecuteScalar(), Integer)
                        cmdTRCount = Nothing
                        frmMainUpdate.DefInstance.LblActivity.Text = " Selected Records = " & rsACCount
                        If rsACCount > 0 Then
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                    End If
                Case "EXP"
                    If sSQLEx = "" Then
                        rsECCount = 0
                    Else
                        strEST = "Select Count(*) from Expense"
                        ' The expense filter is sliced at WHERE the same way as the client filter.
                        l_no = sSQLEx.IndexOf("WHERE")
                        If Not (l_no <= 0) Then
                            tmp1 = Mid(sSQLEx, l_no)
                            tmp = strEST & tmp1
                            cmdTRCount = New OleDb.OleDbCommand(tmp, cnGlobal)
                        Else
                            cmdTRCount = New OleDb.OleDbCommand(strEST, cnGlobal)
                        End If
                        rsECCount = CType(cmdTRCount.ExecuteScalar(), Integer)
                        cmdTRCount = Nothing
                        frmMainUpdate.DefInstance.LblExpense.Text = " Selected Records = " & rsECCount
                        If rsECCount > 0 Then
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                    End If
                Case "Projctn"
                    ' This branch is skipped only when both filters are empty; if only one is
                    ' empty, both counts still run.
                    If sSQLPC = "" And sSQLAI = "" Then
                        rsPCCount = 0
                    Else
                        strEST = "Select Count(*) from ProjectControl"
                        ' An empty sSQLPC gives -1 here, so ProjectControl is then counted without
                        ' a filter.
                        l_no = sSQLPC.IndexOf("WHERE")
                        If Not (l_no <= 0) Then
                            tmp1 = Mid(sSQLPC, l_no)
                            tmp = strEST & tmp1
                            cmdTRCount = New OleDb.OleDbCommand(tmp, cnGlobal)
                        Else
                            cmdTRCount = New OleDb.OleDbCommand(strEST, cnGlobal)
                        End If
                        rsPCCount = CType(cmdTRCount.ExecuteScalar(), Integer)
                        cmdTRCount = Nothing
                        ' The second count reads EmployeeProjectData filtered by sSQLAI, sliced
                        ' the same way.
                        strEST = "Select Count(*) from EmployeeProjectData"
                        l_no = sSQLAI.IndexOf("WHERE")
                        If Not (l_no <= 0) Then
                            tmp1 = Mid(sSQLAI, l_no)
                            tmp = strEST & tmp1
                            cmdTRCount = New OleDb.OleDbCommand(tmp, cnGlobal)
                        Else
                            cmdTRCount = New OleDb.OleDbCommand(strEST, cnGlobal)
                        End If
                        Dim Arch As Long
                        ' Arch is local, so it is not kept between calls and is not a term in
                        ' Total_Size.
                        Arch = CType(cmdTRCount.ExecuteScalar(), Integer)
                        cmdTRCount = Nothing
                        ' Send and View are enabled when either of the two counts is positive.
                        If rsPCCount > 0 Or Arch > 0 Then
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                        ' The label shows the ProjectControl count and falls back to Arch when
                        ' that count is zero, e.g. rsPCCount 0 and Arch 12 show " Selected Records
                        ' = 12".
                        If rsPCCount > 0 Then
                            frmMainUpdate.DefInstance.lblProjctn.Text = " Selected Records = " & rsPCCount
                        Else
                            frmMainUpdate.DefInstance.lblProjctn.Text = " Selected Records = " & Arch
                        End If
                    End If
                Case "Terms"
                    If sSQLTR = "" Then
                        rsTRCount = 0
                    Else
                        strEST = "Select Count(*) from TermsTable"
                        ' The terms filter is sliced at WHERE the same way as the client filter.
                        l_no = sSQLTR.IndexOf("WHERE")
                        If Not (l_no <= 0) Then
                            tmp1 = Mid(sSQLTR, l_no)
                            tmp = strEST & tmp1
                            cmdTRCount = New OleDb.OleDbCommand(tmp, cnGlobal)
                        Else
                            cmdTRCount = New OleDb.OleDbCommand(strEST, cnGlobal)
                        End If
                        rsTRCount = CType(cmdTRCount.ExecuteScalar(), Integer)
                        cmdTRCount = Nothing
                        frmMainUpdate.DefInstance.lblTerms.Text = " Selected Records = " & rsTRCount
                        If rsTRCount > 0 Then
                            frmMainUpdate.DefInstance.cmdSend.Enabled = True
                            frmMainUpdate.DefInstance.cmdView.Enabled = True
                        Else
                            frmMainUpdate.DefInstance.cmdSend.Enabled = False
                            frmMainUpdate.DefInstance.cmdView.Enabled = False
                        End If
                    End If
            End Select
            ' Total_Size is rebuilt from scratch on every call and sums the counters of all tabs,
            ' including counts left by earlier calls with another TabName.
            Total_Size = 0
            ' Each term is a record count times the length of a per-type string, divided by 1024,
            ' e.g. 200 activity records with Len(AC1) = 512 add 100; "/" divides in floating
            ' point, so fractions carry through the sum.
            Total_Size = Total_Size + (rsACCount * Len(AC1) / (1024))
            Total_Size = Total_Size + (rsCLCount * Len(CL1) / 1024)
            Total_Size = Total_Size + (rsPRCount * Len(PR1) / 1024)
            Total_Size = Total_Size + (rsECCount * Len(EC1) / 1024)
            Total_Size = Total_Size + (rsFSPRcount * Len(FS1) / 1024)
            Total_Size = Total_Size + (rsFSDCount * Len(FSD1) / 1024)
            Total_Size = Total_Size + (rsEVCount * Len(EV1) / 1024)
            Total_Size = Total_Size + (rsPCCount * Len(PC1) / 1024)
            ' rsSecCount is added only when an EmpVen call counted the security rows; otherwise it
            ' keeps its last value.
            Total_Size = Total_Size + (rsSecCount * Len(SEC1) / 1024)
            Total_Size = Total_Size + (rsTRCount * Len(TER1) / 1024)

        Catch ex As Exception
            ' InStr returns 0 when the text is absent, so messages that match either
            ' connection-failure text are reported under a separate caption.
            If InStr(ex.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or ex.Message = "Connection failure" Then
                gp_ExceptionHandler(ex, False, "Connect Error...")
            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            End If
        Finally
            ' This runs after success and failure alike, letting the UI process pending messages
            ' so the changed labels and buttons repaint.
            Application.DoEvents()
        End Try
    End Sub

End Module
