' Writes employee and vendor group data to the shared OutputStream as up to three tagged,
' tab-separated lines: groups (<EG>), group memberships (<EGD>) and employee or vendor records
' (<EV>). Each line is read from cnGlobal using a prebuilt SQL string. Checkboxes on frmMainUpdate
' decide how far the routine goes, and a skipped section still counts as success through
' fb_DataOK. An empty SQL string or a zero rsEVCount skips a section with no output. Each section
' is built fully in memory and written by one WriteLine, and no row separator is written, so a
' reader must split rows by their fixed field count.
Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Partial Module mdlGproc

    ''' <summary>
    ''' objProg is the progress form whose label and bar track the group sections; the employee
    ''' section only pumps messages. On return fb_DataOK is True when the routine finished or was
    ''' skipped, and False after an unhandled error.
    ''' </summary>
    Public Sub fp_SendEmpOrVenGrp(ByRef objProg As frmSendReceive)
        Dim EmpOrVenGrpCmd As OleDbCommand = Nothing
        Dim EmpOrVenGrpReader As OleDbDataReader = Nothing
        Dim EmpVenCmd As OleDbCommand = Nothing
        Dim EmpVenReader As OleDbDataReader = Nothing
        ' Any runtime error below jumps to ErrHandler, which resumes on error 94 and otherwise
        ' reports the error and cleans up.
        On Error GoTo ErrHandler
        ' CheckState 1 means checked. A checked ChkEmpVen skips all three sections by jumping to
        ' ErrHandler1, which still marks the send as successful.
        If frmMainUpdate.DefInstance.ChkEmpVen.CheckState = 1 Then GoTo ErrHandler1
        ' Rebuilt before the group sections are read, so they follow the same choice as the
        ' employees below.
        If isDirtyEmpVen Then fp_BuildSQLString("EmpVen")
        iegCount = 0
        With objProg
            If sSQLEGID <> "" Then
                ' rsEVCount gates every section and is the denominator in the progress text, so
                ' with a count of zero nothing is written even if the query would return rows.
                If rsEVCount > 0 Then
                    iCount = 0
                    EmpOrVenGrpCmd = New OleDbCommand(sSQLEGID, cnGlobal)
                    EmpOrVenGrpReader = EmpOrVenGrpCmd.ExecuteReader
                    MyDataEmpOrVenGrp = ""
                    ' An empty result still writes the line "<EG>" followed by a tab and "<EG/>",
                    ' so the section appears whenever its query runs.
                    MyDataEmpOrVenGrp = MyDataEmpOrVenGrp & "<EG>"
                    Do While EmpOrVenGrpReader.Read
                        ' Each group contributes three tab-prefixed fields in the order EGID,
                        ' EGName, IsVendorGroup, so the line is a flat run of triples after the
                        ' opening tag.
                        MyDataEmpOrVenGrp = MyDataEmpOrVenGrp + (vbTab & EmpOrVenGrpReader("EGID") & "")
                        MyDataEmpOrVenGrp = MyDataEmpOrVenGrp + (vbTab & EmpOrVenGrpReader("EGName") & "")
                        MyDataEmpOrVenGrp = MyDataEmpOrVenGrp + (vbTab & EmpOrVenGrpReader("IsVendorGroup") & "")
                        iCount = iCount + 1
                        ' Example: with rsEVCount 12, the third row shows "Writing Employee Group
                        ' 3 of 12". The total is the same count used for all sections, not the
                        ' number of group rows.
                        .UltraLabel1.Text = "Writing Employee Group " & CStr(iCount) & " of " & CStr(rsEVCount)
                        .UltraProgressBar1.Value = iCount
                        .Refresh()
                    Loop
                    ' The closing tag gets a leading tab like every field, so everything after the
                    ' opening tag is a tab-separated list that ends in the tag.
                    MyDataEmpOrVenGrp = MyDataEmpOrVenGrp & vbTab & "<EG/>"
                    OutputStream.WriteLine(MyDataEmpOrVenGrp)
                    ' The reader is closed before the next section opens another reader on
                    ' cnGlobal. It is set to Nothing so the error handler does not close it a
                    ' second time.
                    EmpOrVenGrpReader.Close()
                    EmpOrVenGrpReader = Nothing
                    EmpOrVenGrpCmd.Dispose()
                End If
            End If
        End With
        ' Group details and employees are also skipped when chkVendor is checked, though the
        ' groups above are already written; the jump still reports success.
        If frmMainUpdate.DefInstance.ChkEmpVen.CheckState = 1 Or frmMainUpdate.DefInstance.chkVendor.CheckState = 1 Then GoTo ErrHandler1
        With objProg
            If sSQLEGD <> "" Then
                If rsEVCount > 0 Then
                    iCount = 0
                    EmpOrVenGrpCmd = New OleDbCommand(sSQLEGD, cnGlobal)
                    EmpOrVenGrpReader = EmpOrVenGrpCmd.ExecuteReader
                    ' Same layout as the groups, as triples of EGDetailID, EmployeeID and EGID.
                    ' ToString on EGDetailID turns a DBNull into an empty field.
                    MyDataEmpGrpDet = ""
                    MyDataEmpGrpDet = MyDataEmpGrpDet & "<EGD>"
                    Do While EmpOrVenGrpReader.Read
                        MyDataEmpGrpDet = MyDataEmpGrpDet & vbTab & EmpOrVenGrpReader("EGDetailID").ToString
                        MyDataEmpGrpDet = MyDataEmpGrpDet + (vbTab & EmpOrVenGrpReader("EmployeeID") & "")
                        MyDataEmpGrpDet = MyDataEmpGrpDet + (vbTab & EmpOrVenGrpReader("EGID") & "")
                        iCount = iCount + 1
                        ' Only the label moves here; the progress bar keeps the value left by the
                        ' group section.
                        .UltraLabel1.Text = "Writing Employee Group Details " & CStr(iCount) & " of " & CStr(rsEVCount)
                        .Refresh()
                    Loop
                    MyDataEmpGrpDet = MyDataEmpGrpDet & vbTab & "<EGD/>"
                    OutputStream.WriteLine(MyDataEmpGrpDet)
                    EmpOrVenGrpReader.Close()
                    EmpOrVenGrpReader = Nothing
                    EmpOrVenGrpCmd.Dispose()
                End If
            End If
        End With

        ' The rebuild runs again only if isDirtyEmpVen is still set after the call made before the
        ' group sections.
        If isDirtyEmpVen = True Then
            fp_BuildSQLString("EmpVen")
        End If
        With frmMainUpdate.DefInstance
            If sSQLEV <> "" And .ChkEmpVen.CheckState = 0 Then
                If rsEVCount > 0 Then
                    iCount = 0
                    EmpVenCmd = New OleDbCommand(sSQLEV, cnGlobal)
                    EmpVenReader = EmpVenCmd.ExecuteReader
                    MyDataEmpVen = ""
                    ' Unlike the other two sections, this line starts with a tab before "<EV>".
                    MyDataEmpVen = MyDataEmpVen & vbTab & "<EV>"
                    Do While EmpVenReader.Read
                        ' The wait cursor is set again on every row, and each row ends with
                        ' DoEvents so the form keeps processing messages during a long read.
                        Cursor.Current = Cursors.WaitCursor
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmployeeID") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpSalt") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpFName") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpMI") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpLName") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpStreet") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpStreet2") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("Status") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpCity") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpState") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpZip") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpHPhone") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpExtension") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpHFax") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpEmail") & "")
                        ' When txtCurMulEmp is empty, rates are copied as stored. Otherwise each
                        ' non-null rate is multiplied by the text, which Option Strict Off
                        ' converts implicitly. Example: EmpCostRate 40 with "1.5" writes 60, and a
                        ' null rate writes "0" rather than an empty field. Non-numeric text raises
                        ' a conversion error, which goes to ErrHandler.
                        If frmMainUpdate.DefInstance.txtCurMulEmp.Text = "" Then
                            MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpCostRate") & "")
                        Else
                            If Not IsDBNull(EmpVenReader("EmpCostRate")) Then
                                MyDataEmpVen = MyDataEmpVen + (vbTab & (EmpVenReader("EmpCostRate") * frmMainUpdate.DefInstance.txtCurMulEmp.Text))
                            Else
                                ' Because + binds tighter than &, this reads as (MyDataEmpVen +
                                ' vbTab) & "0", which gives the same tab-then-value text as the
                                ' other branches.
                                MyDataEmpVen = MyDataEmpVen + vbTab & "0"
                            End If
                        End If
                        If frmMainUpdate.DefInstance.txtCurMulEmp.Text = "" Then
                            MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpBillRate") & "")
                        Else
                            If Not IsDBNull(EmpVenReader("EmpBillRate")) Then
                                MyDataEmpVen = MyDataEmpVen + (vbTab & (EmpVenReader("EmpBillRate") * frmMainUpdate.DefInstance.txtCurMulEmp.Text))
                            Else
                                MyDataEmpVen = MyDataEmpVen + vbTab & "0"
                            End If
                        End If
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EPFedTax") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("IsSub") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpReminderOnOff"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EPSSec"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EPMCare"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EPFuta"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EPPension"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EPDeferred"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpAutoDeposit"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("BQUser"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpLoadReminder"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpJobStatus"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpCompTimeAvailable"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("StandardHours"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("SelectionFlag"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("QBLinkID"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("AutoOTCheck"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpNSS"))
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("StandardDayHours"))
                        ' Overtime cost and bill rates follow the same multiplier and null-to-"0"
                        ' rule as the regular rates above.
                        If frmMainUpdate.DefInstance.txtCurMulEmp.Text = "" Then
                            MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpOTCostRate") & "")
                        Else
                            If Not IsDBNull(EmpVenReader("EmpOTCostRate")) Then
                                MyDataEmpVen = MyDataEmpVen + (vbTab & (EmpVenReader("EmpOTCostRate") * frmMainUpdate.DefInstance.txtCurMulEmp.Text))
                            Else
                                MyDataEmpVen = MyDataEmpVen + vbTab & "0"
                            End If
                        End If
                        If frmMainUpdate.DefInstance.txtCurMulEmp.Text = "" Then
                            MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpOTBillRate") & "")
                        Else
                            If Not IsDBNull(EmpVenReader("EmpOTBillRate")) Then
                                MyDataEmpVen = MyDataEmpVen + (vbTab & (EmpVenReader("EmpOTBillRate") * frmMainUpdate.DefInstance.txtCurMulEmp.Text))
                            Else
                                MyDataEmpVen = MyDataEmpVen + vbTab & "0"
                            End If
                        End If
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpCompany") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpDepartment") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpTitle") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("OverheadFactor") & "")
                        ' When chkMemoEV is checked, the memo is withheld but a bare tab keeps its
                        ' column, so each row has the same number of fields either way.
                        If frmMainUpdate.DefInstance.chkMemoEV.Checked = False Then
                            MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpMemo") & "".Replace("'", "''"))
                        Else
                            MyDataEmpVen = MyDataEmpVen + vbTab
                        End If
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpDateHired") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpDateReleased") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpURL") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpOther1") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpOther2") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpContact") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EPFedAllow") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EPFedExtra") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("EmpRole") & "")
                        MyDataEmpVen = MyDataEmpVen + (vbTab & EmpVenReader("SubmitTo") & "")
                        ' iCount is counted here but never shown for this section.
                        iCount = iCount + 1
                        System.Windows.Forms.Application.DoEvents()
                    Loop
                    MyDataEmpVen = MyDataEmpVen & vbTab & "<EV/>"
                    OutputStream.WriteLine(MyDataEmpVen)
                    EmpVenReader.Close()
                    EmpVenReader = Nothing
                    EmpVenCmd.Dispose()
                End If
            End If
        End With

' Reached both on normal completion and through the checkbox skips, so fb_DataOK is True in every
' one of those cases.
ErrHandler1:
        fb_DataOK = True
        Exit Sub
ErrHandler:
        ' Error 94 is Visual Basic's "Invalid use of Null". Resume Next continues with the
        ' statement after the one that failed, so only that append is lost while the section goes
        ' on.
        If Err.Number = 94 Then
            Resume Next
        End If
        ' Any other error shows only its number and marks the send as failed. The partly built
        ' section is never written, but lines already written for earlier sections stay in
        ' OutputStream.
        MsgBox("Error number " & Err.Number & " Occurred in sending Employee Group Information. ", MsgBoxStyle.OkOnly, "Error")
        fb_DataOK = False
        ' Cleanup ignores its own errors, since a reader or command may already be closed or
        ' disposed, then the routine ends at End Sub.
        On Error Resume Next
        If Not EmpOrVenGrpReader Is Nothing Then EmpOrVenGrpReader.Close()
        If Not EmpVenReader Is Nothing Then EmpVenReader.Close()
        If Not EmpOrVenGrpCmd Is Nothing Then EmpOrVenGrpCmd.Dispose()
        If Not EmpVenCmd Is Nothing Then EmpVenCmd.Dispose()

    End Sub
End Module
