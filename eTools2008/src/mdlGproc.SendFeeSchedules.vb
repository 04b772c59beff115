' Builds the fee schedule part of an outgoing data exchange. Each routine runs SQL text kept at
' module level against the shared connection cnGlobal. It flattens the rows into module-level
' tab-delimited strings wrapped in start and end tags (<F>, <FD>, <EF>, <EFD>). The SQL strings
' and row counts must be set before these routines run, because an empty query or a zero count
' skips that block and leaves its string as it was. Progress is shown on the passed frmSendReceive
' form, and fb_DataOK tells the caller whether building finished without an unhandled error.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Module mdlGproc
	
    


    ''' <summary>
    ''' Fills MyDataFeeSchedule with header rows and then MyDataFeeSchDetail with detail rows, in
    ''' that order. Both blocks test the same two checkboxes, so for a given form state both run or
    ''' neither does.
    ''' </summary>
    Public Sub fp_sendFeeSchedule(ByRef objProg As frmSendReceive)

        ' rsOpen and cmdOpen hold the most recently opened reader and command, so the error exit
        ' can close them if a failure interrupts a loop.
        Dim rsOpen As OleDbDataReader = Nothing
        Dim cmdOpen As OleDbCommand = Nothing
        On Error GoTo Err_Renamed

        ' CheckState 1 is Checked, so a checked ChkProject suppresses fee schedules. ChkFSPR only
        ' has to be other than unchecked (0), which means an indeterminate state also sends.
        If frmMainUpdate.DefInstance.ChkProject.CheckState <> 1 Then
            If frmMainUpdate.DefInstance.ChkFSPR.CheckState <> 0 Then
                ifsCount = 0
                If sSQLFSID <> "" Then
                    ' rsFSPRcount is set elsewhere and serves both as the gate and as the total
                    ' shown in the progress label.
                    If rsFSPRcount > 0 Then
                        iCount = 0
                        Dim rscnt As New OleDbCommand(sSQLFSID, cnGlobal)
                        Dim rs As OleDbDataReader
                        rs = rscnt.ExecuteReader()
                        cmdOpen = rscnt
                        rsOpen = rs

                        ' Cleared before appending so a repeated send does not carry rows from an
                        ' earlier run.
                        MyDataFeeSchedule = ""
                        MyDataFeeSchedule = MyDataFeeSchedule + "<F>"

                        ' Rows have no separator of their own: every field is prefixed with a tab,
                        ' so the receiver splits on tabs and takes four fields per header row. For
                        ' example, two rows give <F>, tab, 1, tab, A, tab, X, tab, Q1, tab, 2,
                        ' tab, B, tab, Y, tab, Q2, tab, <F/>.
                        Do While rs.Read()

                            MyDataFeeSchedule = MyDataFeeSchedule + (vbTab & rs("FSID") & "")


                            MyDataFeeSchedule = MyDataFeeSchedule + (vbTab & rs("FSName") & "")

                            MyDataFeeSchedule = MyDataFeeSchedule + (vbTab & rs("Status") & "")

                            MyDataFeeSchedule = MyDataFeeSchedule + (vbTab & rs("QBLinkID"))



                            iCount = iCount + 1
                            ' Refreshing the form on each row keeps the label and progress bar
                            ' repainted while this loop holds control.
                            objProg.Refresh()
                            objProg.UltraLabel1.Text = "Writing Fee Schedule " & iCount.ToString & " of " & rsFSPRcount.ToString
                            objProg.UltraProgressBar1.Value = iCount

                        Loop

                        ' The closing tag is also tab-prefixed. With zero rows read, the result is
                        ' <F>, a tab, then <F/>.
                        MyDataFeeSchedule = MyDataFeeSchedule + vbTab + "<F/>"

                        ' Normal-path cleanup. rsOpen still refers to this reader, so the error
                        ' exit may close it a second time.
                        rs.Close()
                        rs = Nothing
                        rscnt.Dispose()
                    End If
                End If
            End If

        End If


        If frmMainUpdate.DefInstance.ChkProject.CheckState <> 1 Then
            If frmMainUpdate.DefInstance.ChkFSPR.CheckState <> 0 Then
                If sSQLFSD <> "" Then
                    If rsFSDCount > 0 Then
                        ' iCount is shared module state and is reset so the detail label counts
                        ' from 1 again.
                        iCount = 0
                        Dim rscnt As New OleDbCommand(sSQLFSD, cnGlobal)
                        Dim rs As OleDbDataReader
                        rs = rscnt.ExecuteReader()
                        cmdOpen = rscnt
                        rsOpen = rs

                        MyDataFeeSchDetail = ""

                        MyDataFeeSchDetail = MyDataFeeSchDetail + "<FD>"


                        ' Each detail row yields thirteen tab-prefixed fields in a fixed order.
                        ' The receiver depends on that order and count, so adding, removing or
                        ' moving a column changes the format.
                        Do While rs.Read()


                            MyDataFeeSchDetail = (MyDataFeeSchDetail + vbTab + rs("FSCounter").ToString)


                            MyDataFeeSchDetail = MyDataFeeSchDetail + (vbTab & rs("FSID") & "")


                            MyDataFeeSchDetail = MyDataFeeSchDetail + (vbTab & rs("ActivityID") & "")


                            MyDataFeeSchDetail = MyDataFeeSchDetail + (vbTab & rs("FSBillRate") & "")

                            ' The nullable multipliers, markup and minimum hours are sent as 0
                            ' instead of being left out, so a numeric value stays in that field.
                            ' The other columns get no such default.
                            If IsDBNull(rs("FSOTMulti")) Then
                                MyDataFeeSchDetail = MyDataFeeSchDetail + vbTab + "0"
                            Else

                                MyDataFeeSchDetail = MyDataFeeSchDetail + (vbTab & rs("FSOTMulti") & "")

                            End If


                            MyDataFeeSchDetail = MyDataFeeSchDetail + (vbTab & rs("EmployeeID") & "")

                            If IsDBNull(rs("FSDirectMulti")) Then
                                MyDataFeeSchDetail = MyDataFeeSchDetail + vbTab + "0"
                            Else

                                MyDataFeeSchDetail = MyDataFeeSchDetail + (vbTab & rs("FSDirectMulti") & "")

                            End If


                            MyDataFeeSchDetail = MyDataFeeSchDetail + (vbTab & rs("EGID") & "")


                            MyDataFeeSchDetail = MyDataFeeSchDetail + (vbTab & rs("AGID") & "")

                            If IsDBNull(rs("FSBRMarkup")) Then
                                MyDataFeeSchDetail = MyDataFeeSchDetail + vbTab + "0"
                            Else

                                MyDataFeeSchDetail = MyDataFeeSchDetail + (vbTab & rs("FSBRMarkup") & "")

                            End If


                            MyDataFeeSchDetail = MyDataFeeSchDetail + (vbTab & rs("FSCostRate") & "")

                            If IsDBNull(rs("FSMinHours")) Then
                                MyDataFeeSchDetail = MyDataFeeSchDetail + vbTab + "0"
                            Else

                                MyDataFeeSchDetail = MyDataFeeSchDetail + (vbTab & rs("FSMinHours") & "")

                            End If


                            MyDataFeeSchDetail = MyDataFeeSchDetail + (vbTab & rs("QBLinkID"))


                            iCount = iCount + 1
                            objProg.Refresh()
                            ' Unlike the header loop, this loop does not move UltraProgressBar1,
                            ' so the bar keeps the value the header loop left.
                            objProg.UltraLabel1.Text = "Writing Fee Schedule Detail " & iCount.ToString & " of " & rsFSDCount.ToString

                        Loop


                        MyDataFeeSchDetail = MyDataFeeSchDetail + vbTab + "<FD/>"


                        rs.Close()
                        rs = Nothing
                        rscnt.Dispose()

                    End If
                End If
            End If

        End If

        If frmMainUpdate.DefInstance.ChkFSPR.CheckState <> 0 Then

        End If

        ' Reached only when no unhandled error occurred. Exit Sub keeps the success path out of
        ' the error block below.
        fb_DataOK = True
        Exit Sub


Err_Renamed:
        ' Resume Next continues with the statement after the one that raised error 94. That append
        ' is skipped, and the string keeps building with one field fewer.
        If Err.Number = 94 Then
            Resume Next
        End If
        ' Any other error is reported to the user and leaves fb_DataOK False for the caller. The
        ' routine then jumps to cleanup, abandoning the rest of the build.
        MsgBox("Error number " & Err.Number & " Occurred in sending Fee Schedule Information. ", MsgBoxStyle.OkOnly, "Error")
        fb_DataOK = False
        Resume Err_Exit
Err_Exit:
1000:
        ' Resume Next lets both close calls run even if the reader is already closed or the
        ' command is already disposed.
        On Error Resume Next
        If Not rsOpen Is Nothing Then rsOpen.Close()
        If Not cmdOpen Is Nothing Then cmdOpen.Dispose()


    End Sub


    ''' <summary>
    ''' Expense counterpart of fp_sendFeeSchedule. It fills MyDataEFeeSchedule and then
    ''' MyDataEFeeSchDetail under ChkESPR, with the same ChkProject gate, tag layout, error handling
    ''' and cleanup.
    ''' </summary>
    Public Sub fp_SendExpFeeSchedule(ByRef objProg As frmSendReceive)

        Dim rsOpen As OleDbDataReader = Nothing
        Dim cmdOpen As OleDbCommand = Nothing
        On Error GoTo Err_Renamed

        If frmMainUpdate.DefInstance.ChkProject.CheckState <> 1 Then
            ' Same rule as the labor block: a checked ChkProject blocks this, and ChkESPR only has
            ' to be other than unchecked.
            If frmMainUpdate.DefInstance.ChkESPR.CheckState <> 0 Then
                ifsCount = 0
                If sSqlEFSID <> "" Then
                    ' rsEFSPRcount gates the block and supplies the label total. It is set outside
                    ' this routine.
                    If rsEFSPRcount > 0 Then
                        iCount = 0
                        Dim rscnt As New OleDbCommand(sSqlEFSID, cnGlobal)
                        Dim rs As OleDbDataReader
                        rs = rscnt.ExecuteReader()
                        cmdOpen = rscnt
                        rsOpen = rs

                        MyDataEFeeSchedule = ""
                        MyDataEFeeSchedule = MyDataEFeeSchedule + "<EF>"

                        ' Expense headers carry four fields per row (FSExpID, FSName, Status,
                        ' QBLinkID), each tab-prefixed like the labor headers.
                        Do While rs.Read()

                            MyDataEFeeSchedule = MyDataEFeeSchedule + (vbTab & rs("FSExpID") & "")


                            MyDataEFeeSchedule = MyDataEFeeSchedule + (vbTab & rs("FSName") & "")

                            MyDataEFeeSchedule = MyDataEFeeSchedule + (vbTab & rs("Status") & "")

                            MyDataEFeeSchedule = MyDataEFeeSchedule + (vbTab & rs("QBLinkID"))


                            iCount = iCount + 1
                            objProg.Refresh()
                            objProg.UltraLabel1.Text = "Writing Expense Fee Schedule Detail " & iCount.ToString & " of " & rsEFSPRcount.ToString
                            objProg.UltraProgressBar1.Value = iCount

                        Loop

                        ' With zero rows read, the string is <EF>, a tab, then <EF/>.
                        MyDataEFeeSchedule = MyDataEFeeSchedule + vbTab + "<EF/>"

                        rs.Close()
                        rs = Nothing
                        rscnt.Dispose()

                    End If
                End If
            End If

        End If


        If frmMainUpdate.DefInstance.ChkProject.CheckState <> 1 Then
            If frmMainUpdate.DefInstance.ChkESPR.CheckState <> 0 Then
                If sSqlEFSD <> "" Then
                    If rsEFSDCount > 0 Then
                        ' Reset because iCount was left at the header row count by the block
                        ' above.
                        iCount = 0
                        Dim rscnt As New OleDbCommand(sSqlEFSD, cnGlobal)
                        Dim rs As OleDbDataReader
                        rs = rscnt.ExecuteReader()
                        cmdOpen = rscnt
                        rsOpen = rs

                        MyDataEFeeSchDetail = ""
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail + "<EFD>"


                        ' Each expense detail row yields fourteen tab-prefixed fields, which is
                        ' one more than a labor detail row. The receiver must split on that width.
                        Do While rs.Read()

                            MyDataEFeeSchDetail = MyDataEFeeSchDetail + vbTab + rs("FSCounter").ToString
                            MyDataEFeeSchDetail = MyDataEFeeSchDetail + (vbTab & rs("FSExpID") & "")

                            MyDataEFeeSchDetail = MyDataEFeeSchDetail + (vbTab & rs("ExpID") & "")

                            MyDataEFeeSchDetail = MyDataEFeeSchDetail + (vbTab & rs("ExpCost") & "")

                            ' Amount, markup, the three tax rates and Reimbursable are sent as 0
                            ' when null. ExpCost, EmployeeID, EGID and XGID get no default.
                            If IsDBNull(rs("Amount")) Then
                                MyDataEFeeSchDetail = (MyDataEFeeSchDetail + vbTab + "0")
                            Else
                                MyDataEFeeSchDetail = MyDataEFeeSchDetail + (vbTab & rs("Amount") & "")
                            End If

                            MyDataEFeeSchDetail = MyDataEFeeSchDetail + (vbTab & rs("EmployeeID") & "")

                            If IsDBNull(rs("FSExpMarkup")) Then
                                MyDataEFeeSchDetail = (MyDataEFeeSchDetail + vbTab + "0")
                            Else
                                MyDataEFeeSchDetail = MyDataEFeeSchDetail + (vbTab & rs("FSExpMarkup") & "")

                            End If

                            MyDataEFeeSchDetail = MyDataEFeeSchDetail + (vbTab & rs("EGID") & "")

                            MyDataEFeeSchDetail = MyDataEFeeSchDetail + (vbTab & rs("XGID") & "")

                            If IsDBNull(rs("Tax1_Rate")) Then
                                MyDataEFeeSchDetail = (MyDataEFeeSchDetail + vbTab + "0")
                            Else
                                MyDataEFeeSchDetail = MyDataEFeeSchDetail + (vbTab & rs("Tax1_Rate") & "")
                            End If

                            If IsDBNull(rs("Tax2_Rate")) Then
                                MyDataEFeeSchDetail = (MyDataEFeeSchDetail + vbTab + "0")
                            Else
                                MyDataEFeeSchDetail = MyDataEFeeSchDetail + (vbTab & rs("Tax2_Rate") & "")
                            End If

                            If IsDBNull(rs("Tax3_Rate")) Then
                                MyDataEFeeSchDetail = (MyDataEFeeSchDetail + vbTab + "0")
                            Else
                                MyDataEFeeSchDetail = MyDataEFeeSchDetail + (vbTab & rs("Tax3_Rate") & "")
                            End If

                            If IsDBNull(rs("Reimbursable")) Then
                                MyDataEFeeSchDetail = (MyDataEFeeSchDetail + vbTab + "0")
                            Else
                                MyDataEFeeSchDetail = MyDataEFeeSchDetail + (vbTab & rs("Reimbursable") & "")
                            End If
                            MyDataEFeeSchDetail = MyDataEFeeSchDetail + (vbTab & rs("QBLinkID"))

                            iCount = iCount + 1
                            objProg.Refresh()
                            objProg.UltraLabel1.Text = "Writing Expense Fee Schedule Detail " & iCount.ToString & " of " & rsEFSDCount.ToString
                        Loop

                        ' Closing tag, again preceded by a tab like every field.
                        MyDataEFeeSchDetail = MyDataEFeeSchDetail + vbTab + "<EFD/>"

                        rs.Close()
                        rs = Nothing
                        rscnt.Dispose()

                    End If
                End If
            End If


        End If

        If frmMainUpdate.DefInstance.ChkESPR.CheckState <> 0 Then

        End If

        ' Success is reported only when neither block raised an unhandled error.
        fb_DataOK = True
        Exit Sub


Err_Renamed:
        ' As in fp_sendFeeSchedule, error 94 skips only the failing append and building continues.
        If Err.Number = 94 Then
            Resume Next
        End If
        ' The message text is the same as the labor routine's, so the caption alone does not show
        ' which of the two routines failed.
        MsgBox("Error number " & Err.Number & " Occurred in sending Fee Schedule Information. ", MsgBoxStyle.OkOnly, "Error")
        fb_DataOK = False
        Resume Err_Exit
Err_Exit:
1000:
        ' Closes whichever reader and command were opened last. Errors from closing are ignored so
        ' the routine always returns.
        On Error Resume Next
        If Not rsOpen Is Nothing Then rsOpen.Close()
        If Not cmdOpen Is Nothing Then cmdOpen.Dispose()


    End Sub

End Module
