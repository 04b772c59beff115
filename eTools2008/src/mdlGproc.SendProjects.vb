' Exports project rows as one tab-separated block framed by "<P>" and "<P/>" markers, then writes
' it as a single line to OutputStream, together with fee schedule and budget text held in
' module-level strings. The routine relies on shared state set before it runs: the query text
' sSQLPr, the expected row count rsPRCount, and the fee and budget counts and text blocks. For
' each row it updates the label and progress bar on the passed form. Afterwards it clears that
' shared state and sets fb_DataOK so the caller can tell whether the export succeeded.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports System.IO
Imports System.Data.OleDb
Partial Module mdlGproc


    ''' <summary>
    ''' objProg is used only for its label and progress bar. The bar's Value is set to the running
    ''' row count, so a count beyond the bar's Maximum raises an error that ends in Err_Err.
    ''' </summary>
    Public Sub fp_sendProjectdata(ByRef objProg As frmSendReceive)
        ' Any runtime error jumps to Err_Err and skips the remaining steps, including the reset of
        ' the shared text blocks and counts, which keep their values.
        On Error GoTo Err_Err
        Dim aRow() As DataRow
        Dim Project As String
        Dim rsProject As OleDbDataReader = Nothing
        Dim cm As OleDbCommand = Nothing

        ' fp_BuildSQLString("PROJ") runs only when isDirtyProject is set, and it runs before the
        ' checks below read sSQLPr and rsPRCount.
        If isDirtyProject Then fp_BuildSQLString("PROJ")
        ' Nothing is written when the query text is empty or ChkProject is checked, yet fb_DataOK
        ' is still set to True below.
        If sSQLPr <> "" And frmMainUpdate.DefInstance.ChkProject.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            ' A zero rsPRCount skips the query entirely, so the expected count decides whether
            ' anything is sent, not the rows the query would return.
            If rsPRCount > 0 Then
                iCount = 0
                cm = New OleDbCommand(sSQLPr, cnGlobal)
                rsProject = cm.ExecuteReader

                ' Records are appended with no separator between them, each field prefixed by a
                ' tab, so a reader must know the fixed field count per record to split them. For
                ' two projects the text runs tab, "<P>", tab, first ProjectID, and so on, then
                ' tab, second ProjectID.
                MyDataProject = ""
                MyDataProject = MyDataProject & vbTab & "<P>"
                Do While rsProject.Read()
                    Cursor.Current = Cursors.WaitCursor
                    ' Appending "" turns a DBNull column into an empty field, so null values keep
                    ' their column position.
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectID") & "")
                    MyDataProject = MyDataProject + (vbTab & rsProject("ParentProjectID") & "")
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectCode") & "")
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectPhase") & "")
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectName") & "")
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectStreet") & "")
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectStreet2") & "")
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectCity") & "")
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectState") & "")
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectZip") & "")
                    MyDataProject = MyDataProject + (vbTab & rsProject("ClientID") & "")
                    MyDataProject = MyDataProject + (vbTab & rsProject("EmployeeID") & "")
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectStatus") & "")
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectConType") & "")
                    ' With txtCurMulProj empty, the contract amount is written as stored.
                    ' Otherwise it is multiplied by the box's value, so 1000 with "1.5" gives
                    ' 1500. Under Option Strict Off the text is converted at run time, and
                    ' non-numeric text raises an error handled at Err_Err.
                    If frmMainUpdate.DefInstance.txtCurMulProj.Text = "" Then
                        MyDataProject = MyDataProject + (vbTab & rsProject("ProjectConAmt"))
                    Else
                        ' A null amount is not multiplied and yields an empty field, which keeps
                        ' later columns aligned.
                        If IsDBNull(rsProject("ProjectConAmt")) = False Then
                            MyDataProject = MyDataProject + (vbTab & rsProject("ProjectConAmt") * frmMainUpdate.DefInstance.txtCurMulProj.Text)
                        Else
                            MyDataProject = MyDataProject & vbTab
                        End If
                    End If
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectStartDate"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectIRateDays"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("MainServiceTax"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("MainExpenseTax"))

                    MyDataProject = MyDataProject + (vbTab & rsProject("Joint_Invoice"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("Email_Invoice"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ACRateSwitch"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("Use_ACfromBudgetOnly"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("Use_ECfromBudgetOnly"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("Use_EmpfromBudgetOnly"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("SkipTEEVal"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("SkipELEval"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("PreventTEEL"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("StopatLimit"))

                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectRecurrExpFlag"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectIsPhase"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("FSID"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("QBLinkID"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("FSExpID"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("BudgetID"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("AutoApproveTE"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("AutoApproveEL"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("SendInvToContact"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("PercentComplete"))

                    ' Terms are sent by name rather than id. The TermID is looked up in the cached
                    ' TERMS table of g_dsTC and its Name is written. Because the id is quoted in
                    ' the filter, it is compared as text, and no match writes an empty field.
                    aRow = g_dsTC.Tables("TERMS").Select("TermID='" + rsProject("TermID").ToString() + "'")
                    If aRow.Length > 0 Then
                        MyDataProject = MyDataProject & vbTab & aRow(0).Item("Name").ToString() & ""
                    Else
                        MyDataProject = MyDataProject & vbTab
                    End If
                    ' The currency lookup works the same way, writing the Country column of the
                    ' matching CURRENCY row, or an empty field when none matches.
                    aRow = g_dsTC.Tables("CURRENCY").Select("CurrencyID='" + rsProject("CurrencyID").ToString() + "'")
                    If aRow.Length > 0 Then
                        MyDataProject = MyDataProject & vbTab & aRow(0).Item("Country").ToString() & ""
                    Else
                        MyDataProject = MyDataProject & vbTab
                    End If
                    ' When chkMemoPL is checked, the memo is withheld and only an empty field is
                    ' written, so the field count per record stays the same.
                    If frmMainUpdate.DefInstance.chkMemoPL.Checked = False Then
                        MyDataProject = MyDataProject + (vbTab & rsProject("ProjectMemo") & "".Replace(Chr(39), Chr(39) & Chr(39)))
                    Else
                        MyDataProject = MyDataProject & vbTab
                    End If
                    MyDataProject = MyDataProject + (vbTab & rsProject("ContractLaborAmount"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ContractExpAmount"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectCountry"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("FSID2"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectConSettlementPercent"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectOther1"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectOther2"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectOther3"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectOther4"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectOther5"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectPONum"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("DueDate"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectBillSchedFreq"))
                    MyDataProject = MyDataProject + (vbTab & rsProject("ProjectBillSchedRecurrAmt"))

                    ' The trigger type and value are written as a pair or not at all. A null type
                    ' produces two empty fields, whatever the value column holds.
                    If rsProject("DelayFSTriggerType") IsNot System.DBNull.Value Then
                        MyDataProject = MyDataProject + (vbTab & rsProject("DelayFSTriggerType"))
                        MyDataProject = MyDataProject + (vbTab & rsProject("DelayFSTriggerValue"))
                    Else
                        MyDataProject = MyDataProject & vbTab
                        MyDataProject = MyDataProject & vbTab
                    End If

                    MyDataProject = MyDataProject + (vbTab & rsProject("MessageOnInvoice"))


                    ' DoEvents lets the progress form repaint during long exports. It also lets
                    ' other UI events run while the reader is still open.
                    iCount = iCount + CShort(1)
                    objProg.UltraLabel1.Text = "Writing Project " & CStr(iCount) & " of " & CStr(rsPRCount)
                    objProg.UltraProgressBar1.Value = iCount
                    objProg.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                Loop
                MyDataProject = MyDataProject & vbTab & "<P/>" & ""
                ' The order is project block, fee schedules, expense fee schedules, then budget
                ' blocks. Fee text is added only when either fee schedule count is positive, and
                ' budget text whenever rsBudgetCount is positive, in both branches.
                If rsFSPRcount > 0 Or rsEFSPRcount > 0 Then
                    Project = MyDataProject & "" & MyDataFeeSchedule & "" & MyDataFeeSchDetail & "" & MyDataEFeeSchedule & "" & MyDataEFeeSchDetail
                    If rsBudgetCount > 0 Then Project = Project & "" & MyDataBudget & "" & MyDataBudgetActivity & "" & MyDataBudgetExpense
                Else
                    Project = MyDataProject
                    If rsBudgetCount > 0 Then Project = Project & "" & MyDataBudget & "" & MyDataBudgetActivity & "" & MyDataBudgetExpense
                End If
                ' The whole export goes out in one WriteLine, so the combined blocks end with a
                ' single line terminator.
                OutputStream.WriteLine(Project)

                ' The reader is closed before its command is disposed, since the command's
                ' connection stays busy while a reader is open.
                rsProject.Close()
                rsProject = Nothing
                cm.Dispose()
                cm = Nothing
                ' The counts and the fee-schedule and budget blocks are reset so that a later call
                ' writes nothing until they are set again.
                MyDataFeeSchedule = "" : MyDataFeeSchDetail = "" : MyDataEFeeSchedule = "" : MyDataEFeeSchDetail = "" : MyDataBudget = "" : MyDataBudgetActivity = "" : MyDataBudgetExpense = ""
                rsPRCount = 0
                rsFSPRcount = 0
                rsFSDCount = 0
                rsEFSDCount = 0
                rsEFSPRcount = 0
                rsBudgetCount = 0
                rsBudgetACount = 0
                rsBudgetECount = 0
            End If
        End If
        ' fb_DataOK is also set to True when nothing was written because the gates above were not
        ' met.
        fb_DataOK = True
        Exit Sub
' Any failure shows only the error number, sets fb_DataOK to False and closes the reader.
Err_Err:
        MsgBox("Error No: " & Err.Number & " Occurred in Sending Project Information. ", MsgBoxStyle.OkOnly, "Error")
        fb_DataOK = False
        ' Resume Next keeps a failure while closing the reader or disposing the command from
        ' raising again inside the handler.
        On Error Resume Next
        If rsProject IsNot Nothing Then rsProject.Close()
        If cm IsNot Nothing Then cm.Dispose()
        Exit Sub

    End Sub

End Module
