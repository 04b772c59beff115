Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Module mdlGproc

    ''' <summary>
    ''' Loads g_dsTC's TERMS table (TermID, Name) from TermsTable and its CURRENCY table
    ''' (CurrencyID, Country) from CurrencyMultiplier. The client and project writers use them to
    ''' send a term's name and a currency's country in place of the IDs, and the receivers to turn
    ''' them back into this database's IDs. Both tables are emptied and refilled on every call; the
    ''' send screen passes 0.
    ''' </summary>
    Public Sub gp_FillTermsANDCurrencyDataTables(ByVal iMode As Integer)
        Try
            ' Fill appends to an existing table, so earlier rows are cleared first.
            If Not g_dsTC.Tables("TERMS") Is Nothing Then g_dsTC.Tables("TERMS").Clear()
            If Not g_dsTC.Tables("CURRENCY") Is Nothing Then g_dsTC.Tables("CURRENCY").Clear()

            g_daTC.SelectCommand = New OleDbCommand("SELECT TermID, Name FROM TermsTable;", cnGlobal)
            g_daTC.Fill(g_dsTC, "TERMS")
            g_daTC.SelectCommand = New OleDbCommand("SELECT CurrencyID, Country FROM CurrencyMultiplier;", cnGlobal)
            g_daTC.Fill(g_dsTC, "CURRENCY")
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
        End Try
    End Sub

    ' <EV> record, 53 fields: EmployeeID, EmpSalt, EmpFName, EmpMI, EmpLName, EmpStreet, EmpStreet2, Status, EmpCity, EmpState, EmpZip, EmpHPhone, EmpExtension, EmpHFax, EmpEmail, EmpCostRate, EmpBillRate, EPFedTax, IsSub, EmpReminderOnOff, EPSSec, EPMCare, EPFuta, EPPension, EPDeferred, EmpAutoDeposit, BQUser, EmpLoadReminder, EmpJobStatus, EmpCompTimeAvailable, StandardHours, SelectionFlag, QBLinkID, AutoOTCheck, EmpNSS, StandardDayHours, EmpOTCostRate, EmpOTBillRate, EmpCompany, EmpDepartment, EmpTitle, OverheadFactor, EmpMemo, EmpDateHired, EmpDateReleased, EmpURL, EmpOther1, EmpOther2, EmpContact, EPFedAllow, EPFedExtra, EmpRole, SubmitTo
    ''' <summary>
    ''' Writes the selected employees and vendors as one line between &lt;EV&gt; and &lt;EV/&gt;,
    ''' in the same layout as the employee section of fp_SendEmpOrVenGrp. Nothing is written when
    ''' the tab is set to "Do not send". Errors are caught and reported through fb_DataOK.
    ''' </summary>
    Public Sub fp_SendEmpVen(ByRef objProg As frmSendReceive)
        Try
            Dim rsEmpVen As OleDbDataReader
            Dim rsEmpVenCommand As OleDbCommand

            'Rebuild the SQL string
            If isDirtyEmpVen Then
                fp_BuildSQLString("EmpVen")
            End If

            If sSQLEV = "" Or frmMainUpdate.DefInstance.ChkEmpVen.CheckState <> CheckState.Unchecked Then GoTo SkipSQLFill

            If rsEVCount > 0 Then
                iCount = 0

                rsEmpVenCommand = New OleDbCommand(sSQLEV, cnGlobal)
                rsEmpVen = rsEmpVenCommand.ExecuteReader

                MyDataEmpVen = ""
                MyDataEmpVen = MyDataEmpVen & vbTab & "<EV>"

                While rsEmpVen.Read
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmployeeID & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpSalt & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpFName & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpMI & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpLName & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpStreet & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpStreet2 & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!Status & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpCity & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpState & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpZip & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpHPhone & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpExtension & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpHFax & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpEmail & ""
                    ' With a multiplier typed, the rates are scaled by it and a null rate is
                    ' written as 0, as fp_SendEmpOrVenGrp does.
                    If frmMainUpdate.DefInstance.txtCurMulEmp.Text = "" Then
                        MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpCostRate & ""
                        MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpBillRate & ""
                    Else
                        If IsDBNull(rsEmpVen!EmpCostRate) Then
                            MyDataEmpVen = MyDataEmpVen & vbTab & "0"
                        Else
                            MyDataEmpVen = MyDataEmpVen & vbTab & (rsEmpVen!EmpCostRate * frmMainUpdate.DefInstance.txtCurMulEmp.Text)
                        End If
                        If IsDBNull(rsEmpVen!EmpBillRate) Then
                            MyDataEmpVen = MyDataEmpVen & vbTab & "0"
                        Else
                            MyDataEmpVen = MyDataEmpVen & vbTab & (rsEmpVen!EmpBillRate * frmMainUpdate.DefInstance.txtCurMulEmp.Text)
                        End If
                    End If
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EPFedTax & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!IsSub & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpReminderOnOff & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EPSSec & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EPMCare & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EPFuta & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EPPension & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EPDeferred & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpAutoDeposit & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!BQUser & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpLoadReminder & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpJobStatus & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpCompTimeAvailable & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!StandardHours & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!SelectionFlag & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!QBLinkID & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!AutoOTCheck & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpNSS & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!StandardDayHours & ""
                    If frmMainUpdate.DefInstance.txtCurMulEmp.Text = "" Then
                        MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpOTCostRate & ""
                        MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpOTBillRate & ""
                    Else
                        If IsDBNull(rsEmpVen!EmpOTCostRate) Then
                            MyDataEmpVen = MyDataEmpVen & vbTab & "0"
                        Else
                            MyDataEmpVen = MyDataEmpVen & vbTab & (rsEmpVen!EmpOTCostRate * frmMainUpdate.DefInstance.txtCurMulEmp.Text)
                        End If
                        If IsDBNull(rsEmpVen!EmpOTBillRate) Then
                            MyDataEmpVen = MyDataEmpVen & vbTab & "0"
                        Else
                            MyDataEmpVen = MyDataEmpVen & vbTab & (rsEmpVen!EmpOTBillRate * frmMainUpdate.DefInstance.txtCurMulEmp.Text)
                        End If
                    End If
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpCompany & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpDepartment & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpTitle & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!OverheadFactor & ""
                    ' A checked chkMemoEV leaves the memo out but keeps its column.
                    If frmMainUpdate.DefInstance.chkMemoEV.Checked = False Then
                        MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpMemo & ""
                    Else
                        MyDataEmpVen = MyDataEmpVen & vbTab
                    End If
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpDateHired & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpDateReleased & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpURL & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpOther1 & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpOther2 & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpContact & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EPFedAllow & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EPFedExtra & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!EmpRole & ""
                    MyDataEmpVen = MyDataEmpVen & vbTab & rsEmpVen!SubmitTo & ""

                    iCount = CShort(iCount + 1)
                    objProg.UltraLabel1.Text = "Writing Employee " & CStr(iCount) & " of " & rsEVCount
                    objProg.UltraProgressBar1.Value = iCount

                    objProg.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                End While

                MyDataEmpVen = MyDataEmpVen & vbTab & "<EV/>"

                OutputStream.WriteLine(MyDataEmpVen)

                rsEmpVen.Close()
                rsEmpVen = Nothing
                rsEmpVenCommand.Dispose()
            End If

SkipSQLFill:

            fb_DataOK = True

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
            fb_DataOK = False
        End Try

    End Sub

    ''' <summary>
    ''' Writes the selected SecurityTable rows as one line between &lt;S&gt; and &lt;S/&gt;, three
    ''' fields a row: ModuleID, EmployeeID, Settings. Rows go only when Security is ticked on the
    ''' Employee/Vendor tab, that tab is not set to "Do not send" and employees are sent one by one
    ''' (the group options hide Security). gp_CreateOther calls this on every transfer, so it sets
    ''' fb_DataOK on every normal exit.
    ''' </summary>
    Public Sub fp_SendSecurity()
        Try
            Dim rsSec As OleDbDataReader
            Dim rsSecCommand As OleDbCommand

            'Rebuild the SQL string
            If isDirtyEmpVen Then
                fp_BuildSQLString("EmpVen")
            End If

            With frmMainUpdate.DefInstance
                If sSQLSec <> "" And rsSecCount > 0 And .ChkSecurity.CheckState = CheckState.Checked _
                        And .ChkEmpVen.CheckState = CheckState.Unchecked And Not (.OptEmpGrp.Checked Or .OptVenGrp.Checked) Then

                    rsSecCommand = New OleDbCommand(sSQLSec, cnGlobal)
                    rsSec = rsSecCommand.ExecuteReader

                    MyDataSecurity = ""
                    MyDataSecurity = MyDataSecurity & vbTab & "<S>"

                    While rsSec.Read
                        MyDataSecurity = MyDataSecurity & vbTab & rsSec!ModuleID & ""
                        MyDataSecurity = MyDataSecurity & vbTab & rsSec!EmployeeID & ""
                        MyDataSecurity = MyDataSecurity & vbTab & rsSec!Settings & ""
                    End While

                    MyDataSecurity = MyDataSecurity & vbTab & "<S/>"

                    OutputStream.WriteLine(MyDataSecurity)

                    rsSec.Close()
                    rsSec = Nothing
                    rsSecCommand.Dispose()
                End If
            End With

            fb_DataOK = True

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
            fb_DataOK = False
        End Try

    End Sub

End Module
