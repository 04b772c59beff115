' Writes the expense records to the shared output stream as a single tab-separated line that opens
' with "<E>" and closes with "<E/>". Each row read from the database adds its fields in a fixed
' column order, and a progress form is updated after every row. If expense data is flagged dirty,
' the query string is rebuilt first. The shared fb_DataOK flag reports whether the export
' succeeded.
#Region "Imports"
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System
Imports System.Drawing
Imports VB = Microsoft.VisualBasic
#End Region
Partial Module mdlGproc

    Public Sub fp_sendExpensedata(ByRef objProg As frmSendReceive)
        On Error GoTo ErrFuzz
        Dim rscontrol As OleDbDataReader
        Dim cmdcontrol As OleDbCommand

        ' Rebuilding sSQLEx here means the query reflects pending expense changes before it is
        ' run.
        If isDirtyExpense Then
            fp_BuildSQLString("EXP")
        End If
        ' Output is skipped entirely when there is no query or the expense checkbox is checked,
        ' yet fb_DataOK still becomes True below.
        If Not (sSQLEx = "") And frmMainUpdate.DefInstance.ChkExpense.CheckState = CheckState.Unchecked Then
            ' rsECCount is the expected row total and also the denominator shown in the progress
            ' label.
            If rsECCount > 0 Then
                iCount = 0
                cmdcontrol = New OleDbCommand(sSQLEx, cnGlobal)
                rscontrol = cmdcontrol.ExecuteReader
                MyDataExpense = ""
                MyDataExpense = MyDataExpense & vbTab & "<E>"
                Do While (rscontrol.Read())
                    Cursor.Current = Cursors.WaitCursor
                    ' Appending "" turns a DBNull field into an empty string, so every field keeps
                    ' its tab slot.
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("ExpID") & "")
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("ExpCode") & "")
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("ExpSub") & "")
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("ExpDescription") & "")
                    If frmMainUpdate.DefInstance.txtCurMulExp.Text = "" Then
                        MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("ExpCost") & "")
                    ElseIf Not IsDBNull(rscontrol.Item("ExpCost")) Then
                        ' The cost is scaled by the currency multiplier text; for example, ExpCost
                        ' 10 with "1.5" writes 15.
                        MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("ExpCost") * frmMainUpdate.DefInstance.txtCurMulExp.Text)
                    Else
                        ' With a multiplier set, a null cost still emits its tab so later columns
                        ' stay aligned.
                        MyDataExpense = MyDataExpense & vbTab
                    End If
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("ExpMarkup") & "")
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("ExpBillable") & "")
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("Tax1_Rate") & "")
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("Tax2_Rate") & "")
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("Tax3_Rate") & "")
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("QBLinkID") & "")
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("Reimbursable") & "")
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("IsInActive") & "")
                    If Not frmMainUpdate.DefInstance.chkMemoEC.Checked Then
                        MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("Exp_Memo") & "".Replace("'", "''"))
                    Else
                        ' When chkMemoEC is checked, the memo column is sent empty.
                        MyDataExpense = MyDataExpense & vbTab
                    End If
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("ExpType") & "")
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("IncomeAccountID") & "")
                    MyDataExpense = MyDataExpense + (vbTab & rscontrol.Item("ExpenseAccountID") & "")
                    iCount = iCount + 1
                    objProg.UltraLabel1.Text = "Writing Expense " & iCount & " of " & rsECCount
                    objProg.UltraProgressBar1.Value = iCount
                    objProg.Refresh()
                    Application.DoEvents()
                Loop
                MyDataExpense = MyDataExpense & vbTab & "<E/>"
                OutputStream.WriteLine(MyDataExpense)
                rscontrol.Close()
                rscontrol = Nothing
                cmdcontrol.Dispose()
                cmdcontrol = Nothing
            End If
        End If
        fb_DataOK = True
        Exit Sub
ErrFuzz:
        ' Errors 94 and 13 (invalid use of Null, type mismatch) resume at the following statement,
        ' so one bad field drops out without ending the export.
        If Err.Number = 94 Or Err.Number = 13 Then
            Resume Next
        End If
        MsgBox("Error No: " & Err.Number & " Occurred in Sending Expense Information. ", MsgBoxStyle.OkOnly, "Error")
        fb_DataOK = False
        ' Cleanup failures are ignored so the reader and command are still released.
        On Error Resume Next
        If rscontrol IsNot Nothing Then rscontrol.Close()
        If cmdcontrol IsNot Nothing Then cmdcontrol.Dispose()
    End Sub
End Module
