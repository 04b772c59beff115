' Writes the activity-group, activity-group-detail and activity sections of the outgoing .ot file
' through the shared OutputStream, using module-level SQL strings and counters. fp_SendActGrp runs
' only when the activity checkbox on frmMainUpdate is not checked. It rebuilds the SQL through
' fp_BuildSQLString when isDirtyActivity is set, then reads each query through cnGlobal and
' flattens every row of a section into one tab-separated line. OutputStream must already be open
' before the call, and fb_DataOK records whether the run reached its normal end.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Module mdlGproc
    
    ''' <summary>
    ''' SQL for the activity section; an empty string skips that section.
    ''' </summary>
    Public sSQLAc As String
    Public sSQLAGID As String
    Public sSQLAGD As String
    ''' <summary>
    ''' Activity row count. A value of zero or less skips all three sections, and it is shown as the
    ''' total in the group progress text as well.
    ''' </summary>
    Public rsACCount As Long
    ''' <summary>
    ''' Reset to zero whenever the checkbox test passes; it is not otherwise changed here.
    ''' </summary>
    Public iagCount As Short
    ''' <summary>
    ''' Set True on normal exit, even when every section was skipped, and False when an error other
    ''' than 94 reaches the handler.
    ''' </summary>
    Public fb_DataOK As Boolean

    
    ''' <summary>
    ''' Row counter, reset before each section; it drives the progress label and bar.
    ''' </summary>
    Public iCount As Short 'iCount to get activity count
    ''' <summary>
    ''' Each MyData* string collects a whole section as a single line before it is written.
    ''' </summary>
    Public MyDataActGrp As String
    Public MyDataActGrpDet As String
    Public MyDataActivity As String

    ''' <summary>
    ''' The .ot file that gp_CreateOther opens and closes; fp_SendActGrp and the other fp_Send*
    ''' writers write their sections into it.
    ''' </summary>
    Dim OutputStream As System.IO.StreamWriter

    ''' <summary>
    ''' Needs OutputStream open and cnGlobal usable; objProg supplies the label and progress bar
    ''' that are refreshed per row.
    ''' </summary>
    Public Sub fp_SendActGrp(ByRef objProg As frmSendReceive)
        On Error GoTo PROC_ERR
        ' Declared outside the branches so the error handler can close them.
        Dim MyACCmd As OleDbCommand = Nothing
        Dim MyACData As OleDbDataReader = Nothing

        If Not frmMainUpdate.DefInstance.ChkActivity.CheckState = CheckState.Checked Then
            ' Rebuilt before the group sections are read, so they follow the same choice as the
            ' activities below.
            If isDirtyActivity Then fp_BuildSQLString("ACTIVITY")
            iagCount = 0

            'Sending Activity Group Information
            If Not sSQLAGID = "" Then
                If rsACCount > 0 Then
                    iCount = 0
                    Dim MyAGCmd As OleDbCommand
                    Dim MyAGData As OleDbDataReader
                    MyAGCmd = New OleDbCommand(sSQLAGID, cnGlobal)
                    MyAGData = MyAGCmd.ExecuteReader

                    MyDataActGrp = ""
                    ' Example: groups (1, Admin) and (2, Field) produce <AG>, tab, 1, tab, Admin,
                    ' tab, 2, tab, Field, tab, <AG/>, all on one line.
                    MyDataActGrp = MyDataActGrp & "<AG>"

                    Do While MyAGData.Read
                        MyDataActGrp = MyDataActGrp + ("" & vbTab & "" & MyAGData.Item("AGID") & "")
                        MyDataActGrp = MyDataActGrp + ("" & vbTab & "" & MyAGData.Item("AGDesc") & "")

                        iCount = iCount + 1
                        objProg.UltraLabel1.Text = "Writing Activity Group " & iCount & " of " & rsACCount
                        ' The bar position follows the row count, not a percentage.
                        objProg.UltraProgressBar1.Value = iCount
                        objProg.Refresh()
                    Loop
                    MyDataActGrp = MyDataActGrp + "" + vbTab + "<AG/>"
                    ' The closing marker is written as part of the same line, so each section is
                    ' exactly one line in the file.
                    OutputStream.WriteLine(MyDataActGrp)
                    MyAGData.Close()
                    MyAGData = Nothing
                    MyAGCmd.Dispose()
                End If
            End If

            'Sending Activity Group Details Information
            If Not frmMainUpdate.DefInstance.ChkActivity.CheckState = CheckState.Checked Then
                If Not sSQLAGD = "" Then
                    If rsACCount > 0 Then
                        iCount = 0
                        Dim MyAGDCmd As OleDbCommand
                        Dim MyAGDData As OleDbDataReader
                        MyAGDCmd = New OleDbCommand(sSQLAGD, cnGlobal)
                        MyAGDData = MyAGDCmd.ExecuteReader

                        MyDataActGrpDet = ""
                        MyDataActGrpDet = MyDataActGrpDet & "<AGD>"

                        Do While MyAGDData.Read
                            ' Other fields are joined with &, which turns a DBNull value into an
                            ' empty field instead of raising an error.
                            MyDataActGrpDet = MyDataActGrpDet + vbTab + MyAGDData.Item("AGDetailID").ToString
                            MyDataActGrpDet = MyDataActGrpDet + ("" & vbTab & "" & MyAGDData.Item("ActivityID") & "")
                            MyDataActGrpDet = MyDataActGrpDet + ("" & vbTab & "" & MyAGDData.Item("AGID") & "")

                            iCount = iCount + 1
                            objProg.UltraLabel1.Text = "Writing Activity Group " & iCount & " of " & rsACCount
                            objProg.Refresh()
                        Loop
                        MyDataActGrpDet = MyDataActGrpDet + "" + vbTab + "<AGD/>"
                        OutputStream.WriteLine(MyDataActGrpDet)
                        MyAGDData.Close()
                        MyAGDData = Nothing
                        MyAGDCmd.Dispose()
                    End If
                End If

                ' Rebuilt again just before the activity query runs, so sSQLAc reflects any
                ' pending changes.
                If isDirtyActivity Then
                    'Re Build Activity for Sending Because Some data has been modified
                    fp_BuildSQLString("ACTIVITY")
                End If

                'Sending Activity Information
                If Not sSQLAc = "" And frmMainUpdate.DefInstance.ChkActivity.CheckState = CheckState.Unchecked Then
                    If rsACCount > 0 Then
                        iCount = 0
                        MyACCmd = New OleDbCommand(sSQLAc, cnGlobal)
                        MyACData = MyACCmd.ExecuteReader

                        MyDataActivity = ""
                        ' Unlike the AG and AGD lines, this line begins with a tab before the <A>
                        ' marker.
                        MyDataActivity = MyDataActivity + vbTab + "<A>"

                        Do While MyACData.Read
                            Cursor.Current = Cursors.WaitCursor
                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("ActivityID") & "")
                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("ActivityCode") & "")
                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("ActivitySub") & "")
                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("ActivityBillable") & "")
                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("Tax1_Rate") & "")
                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("Tax2_Rate") & "")
                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("Tax3_Rate") & "")
                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("ActivityDescription") & "")
                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("QBLinkID") & "")

                            ' With Option Strict Off, a non-empty multiplier text is converted to
                            ' a number and multiplied into the rate. For example, cost rate 40
                            ' with text 1.5 sends 60. Text that is not numeric raises an error
                            ' that ends the send through PROC_ERR.
                            If frmMainUpdate.DefInstance.txtCurMulAct.Text = "" Then
                                MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("AC_CostRate") & "")
                            Else
                                If Not IsDBNull(MyACData.Item("AC_CostRate")) Then
                                    MyDataActivity = MyDataActivity + ("" & vbTab & "" & (MyACData.Item("AC_CostRate") * frmMainUpdate.DefInstance.txtCurMulAct.Text))
                                Else
                                    ' A null rate under a multiplier still emits a tab, so the
                                    ' column count stays fixed.
                                    MyDataActivity = MyDataActivity + vbTab
                                End If
                            End If

                            ' The bill rate follows the same multiplier rule as the cost rate.
                            If frmMainUpdate.DefInstance.txtCurMulAct.Text = "" Then
                                MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("AC_BillRate") & "")
                            Else
                                If Not IsDBNull(MyACData.Item("AC_BillRate")) Then
                                    MyDataActivity = MyDataActivity + ("" & vbTab & "" & (MyACData.Item("AC_BillRate") * frmMainUpdate.DefInstance.txtCurMulAct.Text))
                                Else
                                    MyDataActivity = MyDataActivity + vbTab
                                End If
                            End If
                            
                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("IsInActive") & "")
                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("AC_MinHours") & "")

                            ' The memo is sent only when chkMemoAC is unchecked; otherwise an
                            ' empty field keeps the later columns aligned.
                            If Not frmMainUpdate.DefInstance.chkMemoAC.Checked Then
                                MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("AC_Memo") & "".Replace("'", "''"))
                            Else
                                MyDataActivity += vbTab
                            End If

                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("IncomeAccountID") & "")
                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("ExpenseAccountID") & "")
                            MyDataActivity = MyDataActivity + ("" & vbTab & "" & MyACData.Item("OTBR") & "")

                            iCount = iCount + 1
                            ' DoEvents keeps the UI responsive. Unlike the group loops, this loop
                            ' updates no progress label.
                            System.Windows.Forms.Application.DoEvents()
                        Loop
                        MyDataActivity += vbTab + "<A/>"

                        OutputStream.WriteLine(MyDataActivity)
                        MyACData.Close()
                        MyACData = Nothing
                        MyACCmd.Dispose()
                        MyACCmd = Nothing
                    End If
                End If
            End If
        End If
        fb_DataOK = True
        Exit Sub
PROC_ERR:
        ' Error 94 is the runtime's invalid use of Null. Resume Next skips only the statement that
        ' raised it and carries on, so the send continues without that statement's output.
        If Err.Number = 94 Then
            Resume Next
        End If
        MsgBox("Error number " & Err.Number & " Occurred in sending Activity Group Information. ", MsgBoxStyle.OkOnly, "Error")
        ' Any other error ends the remaining sections, and the flag tells later code the data is
        ' incomplete.
        fb_DataOK = False
        ' Errors raised during cleanup are ignored, so closing a reader that never opened cannot
        ' re-enter the handler.
        On Error Resume Next
        If Not MyACData Is Nothing Then MyACData.Close()
        If Not MyACCmd Is Nothing Then MyACCmd.Dispose()
    End Sub
    
 
End Module
