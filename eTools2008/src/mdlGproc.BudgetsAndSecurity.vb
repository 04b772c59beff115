' Packs budget rows from three queries into tab-delimited strings for sending, and reads or builds
' an employee's pipe-delimited security settings. fp_SendBudgetDetails runs the prepared SQL in
' sSQLBud, sSQLBudA and sSQLBudE on cnGlobal and leaves the text in MyDataBudget,
' MyDataBudgetActivity and MyDataBudgetExpense, with fb_DataOK reporting the outcome. isSecurityOn
' asks gf_getSecuritySettings for module 0 of the SUPERVISOR employee and reads the first flag
' after the name. gf_getSecuritySettings reads the stored row and decrypts its first segment,
' falling back to gf_getDefaultSecuritySettings when no row exists.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Diagnostics
Imports System.Data.SqlClient


Partial Module mdlGproc

    ''' <summary>
    ''' Callers must set the three SQL strings and the counts rsBudgetCount, rsBudgetACount and
    ''' rsBudgetECount first, because a block is skipped unless its SQL is non-empty and its count
    ''' is above zero. The progress form gets refreshed for every row read.
    ''' </summary>
    Public Sub fp_SendBudgetDetails(ByRef objProg As frmSendReceive)
        ' **
        ' ** Created so I don't constantly have to check Project level budgeting in every little place in every other place.
        ' ** Whenever logic pertains to budgets, it gets thrown into here somewhere so I don't have to remember.
        ' **
        On Error GoTo LocalError

        Dim myBudget As OleDbCommand
        Dim rsMyBudget As OleDbDataReader

        Dim myBudgetA As OleDbCommand
        Dim rsMyBudgetA As OleDbDataReader

        Dim myBudgetE As OleDbCommand
        Dim rsMyBudgetE As OleDbDataReader

        ' Every block uses the same gate: project mode must be off and ChkBPR must be checked or
        ' indeterminate. Only Unchecked turns it off.
        If Not (frmMainUpdate.DefInstance.ChkProject.CheckState = System.Windows.Forms.CheckState.Checked) Then
            If (frmMainUpdate.DefInstance.ChkBPR.CheckState <> System.Windows.Forms.CheckState.Unchecked) Then
                ifsCount = 0
                ' When the block is skipped, MyDataBudget is not cleared and keeps whatever an
                ' earlier call left in it.
                If sSQLBud <> "" Then
                    If (rsBudgetCount > 0) Then

                        iCount = 0

                        ' cnGlobal must already be open. The reader is closed before the next
                        ' block opens its own.
                        myBudget = New OleDbCommand(sSQLBud, cnGlobal)
                        rsMyBudget = myBudget.ExecuteReader

                        MyDataBudget = ""

                        ' *** SEND HEADER ***
                        MyDataBudget = MyDataBudget & "<B>"
                        ' Rows have no separator; each field is prefixed with a tab, so a budget
                        ' row is exactly nine fields and the receiver splits rows by count. Two
                        ' rows give "<B>", then eighteen tab-prefixed values, then a tab and
                        ' "<B/>".
                        Do While rsMyBudget.Read()

                            ' *** SEND TABLE ***
                            MyDataBudget = MyDataBudget & vbTab & rsMyBudget.Item("BudgetID") & ""
                            MyDataBudget = MyDataBudget & vbTab & rsMyBudget.Item("BudgetGroupDesc") & ""
                            MyDataBudget = MyDataBudget & vbTab & rsMyBudget.Item("FSID") & ""
                            MyDataBudget = MyDataBudget & vbTab & rsMyBudget.Item("BudgetMiscAmt") & ""
                            MyDataBudget = MyDataBudget & vbTab & rsMyBudget.Item("EmployeeID") & ""
                            MyDataBudget = MyDataBudget & vbTab & rsMyBudget.Item("Status") & ""
                            MyDataBudget = MyDataBudget & vbTab & rsMyBudget.Item("QBLinkID") & ""
                            MyDataBudget = MyDataBudget & vbTab & rsMyBudget.Item("FSExpID") & ""
                            MyDataBudget = MyDataBudget & vbTab & rsMyBudget.Item("IsEstimate") & ""

                            iCount = iCount + 1
                            objProg.Refresh()
                            objProg.UltraLabel1.Text = "Writing Budget Details " & iCount & " of " & rsBudgetCount
                            ' Only this block moves the progress bar; the activity and expense
                            ' loops update just the label.
                            objProg.UltraProgressBar1.Value = iCount
                        Loop
                        ' The closing tag gets its own leading tab, so splitting the string on
                        ' tabs yields it as a separate final token after the last field.
                        MyDataBudget = MyDataBudget & vbTab & "<B/>"
                        rsMyBudget.Close()
                        rsMyBudget = Nothing
                        ' Close, then Dispose, so the connection is free for the activity query.
                        myBudget.Dispose()
                    End If
                End If
            End If
        End If

        ' **
        '** BudgetActivity
        '** This is only sent for standard.
        '** These would be rolled up into standard budgets.
        '** ********************************
        If Not (frmMainUpdate.DefInstance.ChkProject.CheckState = System.Windows.Forms.CheckState.Checked) Then
            If (frmMainUpdate.DefInstance.ChkBPR.CheckState <> System.Windows.Forms.CheckState.Unchecked) Then
                If sSQLBudA <> "" Then
                    If (rsBudgetACount > 0) Then
                        iCount = 0

                        myBudgetA = New OleDbCommand(sSQLBudA, cnGlobal)
                        rsMyBudgetA = myBudgetA.ExecuteReader

                        MyDataBudgetActivity = ""

                        ' *** SEND HEADER ***
                        MyDataBudgetActivity = MyDataBudgetActivity & "<BA>"
                        ' Each activity row is eleven tab-prefixed fields in this fixed order.
                        Do While rsMyBudgetA.Read()

                            ' *** SEND TABLE ***
                            MyDataBudgetActivity = MyDataBudgetActivity & vbTab & rsMyBudgetA.Item("BAID").ToString
                            MyDataBudgetActivity = MyDataBudgetActivity & vbTab & rsMyBudgetA.Item("BudgetID") & ""
                            MyDataBudgetActivity = MyDataBudgetActivity & vbTab & rsMyBudgetA.Item("EmployeeID") & ""
                            MyDataBudgetActivity = MyDataBudgetActivity & vbTab & rsMyBudgetA.Item("BADescription") & ""
                            ' Null rate or hours values are written as "0", so these two numeric
                            ' columns never go out as empty fields.
                            If IsDBNull(rsMyBudgetA.Item("BARate")) Then
                                MyDataBudgetActivity = MyDataBudgetActivity & vbTab & "0"
                            Else
                                MyDataBudgetActivity = MyDataBudgetActivity & vbTab & rsMyBudgetA.Item("BARate") & ""
                            End If
                            If IsDBNull(rsMyBudgetA.Item("BAHours")) Then
                                MyDataBudgetActivity = MyDataBudgetActivity & vbTab & "0"
                            Else
                                MyDataBudgetActivity = MyDataBudgetActivity & vbTab & rsMyBudgetA.Item("BAHours") & ""
                            End If
                            MyDataBudgetActivity = MyDataBudgetActivity & vbTab & rsMyBudgetA.Item("EGID") & ""
                            MyDataBudgetActivity = MyDataBudgetActivity & vbTab & rsMyBudgetA.Item("AGID") & ""
                            MyDataBudgetActivity = MyDataBudgetActivity & vbTab & rsMyBudgetA.Item("ActivityID") & ""
                            MyDataBudgetActivity = MyDataBudgetActivity & vbTab & rsMyBudgetA.Item("QBLinkID") & ""
                            MyDataBudgetActivity = MyDataBudgetActivity & vbTab & rsMyBudgetA.Item("PercentComplete") & ""

                            iCount = iCount + 1
                            objProg.Refresh()
                            ' rsBudgetACount is only the label's denominator and is not checked
                            ' against the rows actually read.
                            objProg.UltraLabel1.Text = "Writing Budget Activity Details " & iCount & " of " & rsBudgetACount
                        Loop
                        MyDataBudgetActivity = MyDataBudgetActivity & vbTab & "<BA/>"
                        rsMyBudgetA.Close()
                        rsMyBudgetA = Nothing
                        myBudgetA.Dispose()

                    End If
                End If
            End If
        End If

        ' **
        ' ** BudgetExpense
        ' ** This is only sent for standard.
        ' ** These would be rolled up into standard budgets.
        ' ** ********************************
        If Not (frmMainUpdate.DefInstance.ChkProject.CheckState = System.Windows.Forms.CheckState.Checked) Then
            If (frmMainUpdate.DefInstance.ChkBPR.CheckState <> System.Windows.Forms.CheckState.Unchecked) Then
                If sSQLBudE <> "" Then
                    If (rsBudgetECount > 0) Then

                        iCount = 0
                        myBudgetE = New OleDbCommand(sSQLBudE, cnGlobal)
                        rsMyBudgetE = myBudgetE.ExecuteReader

                        MyDataBudgetExpense = ""

                        ' *** SEND HEADER ***
                        MyDataBudgetExpense = MyDataBudgetExpense & "<BE>"

                        ' Each expense row is fifteen tab-prefixed fields in this fixed order.
                        Do While rsMyBudgetE.Read()

                            ' *** SEND TABLE ***
                            MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("BEID").ToString
                            MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("BudgetID") & ""
                            MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("ExpID") & ""
                            MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("BEDescription") & ""
                            ' The amount, units, markup and three tax rates each become "0" when
                            ' null, the same rule as the activity rates and hours.
                            If IsDBNull(rsMyBudgetE.Item("BEAmt")) Then
                                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "0"
                            Else
                                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("BEAmt") & ""
                            End If
                            If IsDBNull(rsMyBudgetE.Item("BEUnits")) Then
                                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "0"
                            Else
                                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("BEUnits") & ""
                            End If
                            If IsDBNull(rsMyBudgetE.Item("BEMarkup")) Then
                                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "0"
                            Else
                                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("BEMarkup") & ""
                            End If
                            If IsDBNull(rsMyBudgetE.Item("BETax1_Rate")) Then
                                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "0"
                            Else
                                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("BETax1_Rate") & ""
                            End If
                            If IsDBNull(rsMyBudgetE.Item("BETax2_Rate")) Then
                                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "0"
                            Else
                                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("BETax2_Rate") & ""
                            End If
                            If IsDBNull(rsMyBudgetE.Item("BETax3_Rate")) Then
                                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "0"
                            Else
                                MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("BETax3_Rate") & ""
                            End If
                            MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("XGID") & ""
                            MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("QBLinkID") & ""
                            MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("EmployeeID") & ""
                            MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("EGID") & ""
                            MyDataBudgetExpense = MyDataBudgetExpense & vbTab & rsMyBudgetE.Item("PercentComplete") & ""

                            iCount = iCount + 1
                            objProg.Refresh()
                            objProg.UltraLabel1.Text = "Writing Budget Expense Details " & iCount & " of " & rsBudgetECount
                        Loop
                        ' Same closing pattern as the other two sections: a tab, then "<BE/>".
                        MyDataBudgetExpense = MyDataBudgetExpense & vbTab & "<BE/>"
                        rsMyBudgetE.Close()
                        rsMyBudgetE = Nothing
                        myBudgetE.Dispose()

                    End If
                End If
            End If
        End If

        If (frmMainUpdate.DefInstance.ChkBPR.CheckState <> System.Windows.Forms.CheckState.Unchecked) Then
        End If

        ' Reached only when no error went to the handler. Exit Sub skips the cleanup block, since
        ' each section has already closed its own reader.
        fb_DataOK = True
        Exit Sub

LocalError:
        ' Error 94 is Visual Basic's "Invalid use of Null". Resume Next skips the statement that
        ' raised it and carries on, so the rest of the row is still appended.
        If Err.Number = 94 Then
            Resume Next
        End If

        ' Any other error is shown to the user, fb_DataOK is set to False, and control jumps to
        ' the cleanup block.
        MsgBox("Error number " & Err.Number & " occurred in sending Budget Details Information. ", MsgBoxStyle.OkOnly, "Error")
        fb_DataOK = False
        Resume LocalResume

LocalResume:
1000:
        ' Errors are ignored here so that a failure closing one reader cannot keep the others
        ' open. Readers already set to Nothing are skipped.
        On Error Resume Next
        If Not rsMyBudget Is Nothing Then rsMyBudget.Close()
        If Not rsMyBudgetA Is Nothing Then rsMyBudgetA.Close()
        If Not rsMyBudgetE Is Nothing Then rsMyBudgetE.Close()

    End Sub


    ''' <summary>
    ''' Returns True only when the character right after the first pipe in the SUPERVISOR module-0
    ''' settings equals 1. Every failure ends in False.
    ''' </summary>
    Public Function isSecurityOn() As Boolean
        Dim sSettings As String
        Dim errstring As String
        Try

            ' A non-zero return (lookup failed) skips every assignment, so the function returns
            ' its default, False.
            If (gf_getSecuritySettings(0, "SUPERVISOR", sSettings, errstring) = 0) Then
                Dim iStart = sSettings.IndexOf("|")
                ' A settings string without any pipe means security is treated as off.
                If (iStart < 0) Then
                    isSecurityOn = False
                    Exit Function
                End If
                ' Only one character is read. For "abc|1|0|" luser is "1" and the result is True,
                ' while the built-in supervisor default "name|0|1|..." gives False. With Option
                ' Strict Off the string is compared to 1 numerically, and a non-numeric character
                ' throws into the Catch below.
                Dim luser = sSettings.Substring(iStart + 1, 1)
                If (luser = 1) Then
                    isSecurityOn = True
                    Exit Function
                Else
                    isSecurityOn = False
                    Exit Function
                End If

            End If

        Catch ex As Exception
            ' Exceptions raised by gf_getSecuritySettings outside its own Try, such as a failed
            ' connection open, also land here.
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            isSecurityOn = False
            Exit Function
        End Try
    End Function


    ''' <summary>
    ''' Returns 0 on success and 1 on failure. The settings come back through strResult and any
    ''' error text through strErrMsg, and a blank ConnectString means gs_ConnectString is used.
    ''' </summary>
    Public Function gf_getSecuritySettings( _
                         ByVal moduleID As Integer, _
                         ByVal EmpID As String, _
                         ByRef strResult As String, _
                         ByRef strErrMsg As String, _
                         Optional ByVal ConnectString As String = "" _
                         ) As Integer
        ' moduleID is an Integer, so only digits are inlined. The employee ID goes in as a
        ' parameter below.
        Dim strSQL As String = "SELECT Settings FROM SecurityTable WHERE ModuleID=" & moduleID
        Dim lsUser As String

        ' OleDb binds "?" markers by position, so the name "@EmployeeID" is not used for matching.
        ' Appending "" turns a Nothing EmpID into an empty string.
        strSQL &= " AND EmployeeID=?;"
        If ConnectString = "" Then
            ConnectString = gs_ConnectString
        End If

        ' Each call opens its own connection. Because it opens before the Try, an open failure
        ' goes to the caller instead of returning 1.
        Dim objCon As New OleDb.OleDbConnection
        With objCon
            .ConnectionString = ConnectString
            .Open()
        End With

        Dim objCmd As OleDb.OleDbCommand
        Try
            objCmd = New OleDb.OleDbCommand( _
                        strSQL, _
                        objCon)
            objCmd.Parameters.AddWithValue("@EmployeeID", EmpID & "")

            ' ExecuteScalar gives the first column of the first row, or Nothing when no row
            ' matches. Nothing is turned into "", which sends control to the defaults.
            strResult = objCmd.ExecuteScalar
            If strResult Is Nothing Then
                strResult = ""
            End If

            If strResult <> "" Then
                ' Module-0 rows store an encrypted first segment before the first pipe, followed
                ' by plain flags. Only that segment is passed through DoDecrypt.
                If moduleID = 0 Then
                    ' strFirstBit is not a local, so it keeps the decrypted segment after the
                    ' call. A stored value with no pipe makes IndexOf return -1, Substring throws,
                    ' and the Catch returns 1.
                    strFirstBit = strResult.Substring(0, strResult.IndexOf("|"))
                    ' Remove deletes only the characters before the pipe, so the pipe is kept. For
                    ' "abc|0|1|" lsUser is "|0|1|", and the result is the decrypted "abc" followed
                    ' by "|0|1|".
                    lsUser = strResult.Remove(0, strResult.IndexOf("|"))
                    strFirstBit = DoDecrypt(strFirstBit)
                    strResult = strFirstBit.Trim & lsUser.Trim
                End If
            Else
                ' With no stored row, a trimmed, case-insensitive "SUPERVISOR" gets level "S"
                ' defaults and everyone else gets "H". The defaults are returned as plain text,
                ' with no decryption step.
                If EmpID.Trim.ToUpper = "SUPERVISOR" Then
                    strResult = gf_getDefaultSecuritySettings(EmpID, "S", moduleID)
                Else
                    strResult = gf_getDefaultSecuritySettings(EmpID, "H", moduleID)
                End If
            End If
            objCmd = Nothing
            objCon.Close()
            objCon = Nothing
            Return 0
        Catch ex As Exception
            ' The message includes the stack trace. strResult is emptied so callers never see
            ' partial data.
            strErrMsg = ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf
            strResult = String.Empty
            If Not objCon Is Nothing Then objCon.Close()
            Return 1
        Finally
            If Not objCmd Is Nothing Then
                objCmd = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds the built-in pipe-delimited flag string for one module and level, with 1 granting a
    ''' right and 0 withholding it. Module 0 starts with the employee ID, and the other modules hold
    ''' flags only.
    ''' </summary>
    Public Function gf_getDefaultSecuritySettings( _
                            ByVal empID As String, _
                            ByVal level As String, _
                            ByVal moduleID As Integer _
                            ) As String

        Dim sResult As String
        Select Case level.Trim.ToUpper
            Case "S" 'Supervisor--give the user access to everything
                'Typically, we've found that you'll get "lazy" users otherwise
                Select Case moduleID
                    Case 0
                        ' The second field here is 0, so isSecurityOn returns False when
                        ' SUPERVISOR has no stored row.
                        sResult = empID & "|0|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 1 'Project
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 2 'Timesheet
                        sResult = "1|1|1|1|1|"
                    Case 3 'Expenses
                        sResult = "1|1|1|"
                    Case 4 'Client
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 5 'Resource
                        sResult = "1|1|1|1|1|1|1|1|"
                    Case 6 'Vendor
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 7 'Board
                        sResult = "1|1|"
                    Case 8 'Billing
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 9 'TAccounting
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 10 'GL
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 11 'FixAsset
                        sResult = "1|1|1|1|1|1|"
                    Case 12 'Reports
                        sResult = "1|1|1|1|1|1|"
                    Case 13 'TimeDesktop
                        sResult = "1|1|1|1|1|1|1|1|1|"
                    Case 14 'Purchasing
                        sResult = "1|1|1|1|1|1|1|"
                    Case 15 'Receivables
                        sResult = "1|1|"
                    Case 16 'RunCommand
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 17 'Utilities
                        sResult = "1|1|1|1|"
                    Case 18 'icFields
                        sResult = "1|1|1|1|"
                    Case 19 'icIntegs
                        sResult = "1|1|1|1|"
                    Case 20 'icADT
                        sResult = "1|1|1|1|"
                    Case 21 'icTools
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 22 'icConnect
                        sResult = "1|1|1|1|"
                    Case 23 'ReportPackage
                        sResult = "1|1|1|1|1|1|1|"
                    Case 24 'RunClientSite
                        sResult = "1|"
                    Case 25 'RunVendorSite
                        sResult = "1|"
                    Case 26 'Currency
                        sResult = "1|1|"
                    Case 27 'Default = 0
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 28 'Inventory
                        sResult = "1|1|1|1|1"
                    Case 29 'ClientPortal
                        sResult = "1|1|1|1|1|"
                    Case 30 'Leads & Contacts
                        sResult = "1|1|"
                    Case 31 'HR
                        sResult = "1|1|1|1|1|"
                End Select

            ' Level "H" matches "S" except for the module-0 first flag and a few zeros set below.
            Case "H" 'Hourly--give the user access to everything except non-approval and rollover/closure stuff
                Select Case moduleID
                    Case 0
                        ' Unlike the supervisor default, the first flag after the name is 1.
                        sResult = empID & "|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 1 'Project
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 2 'Timesheet
                        sResult = "1|1|1|1|1|"
                    Case 3 'Expenses
                        sResult = "1|1|1|"
                    Case 4 'Client
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 5 'Resource
                        sResult = "1|1|1|1|1|1|1|1|"
                    Case 6 'Vendor
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 7 'Board
                        sResult = "1|1|"
                    Case 8 'Billing
                        ' The fourteenth Billing flag is 0 for this level.
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|1|1|0|1|1|1|"
                    Case 9 'TAccounting
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 10 'GL
                        ' The fifteenth GL flag is 0 for this level.
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|1|1|1|0|1|1|"
                    Case 11 'FixAsset
                        sResult = "1|1|1|1|1|1|"
                    Case 12 'Reports
                        sResult = "1|1|1|1|1|1|"
                    Case 13 'TimeDesktop
                        sResult = "1|1|1|1|1|1|1|1|1|"
                    Case 14 'Purchasing
                        sResult = "1|1|1|1|1|1|1|"
                    Case 15 'Receivables
                        sResult = "1|1|"
                    Case 16 'RunCommand
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 17 'Utilities
                        sResult = "1|1|1|1|"
                    Case 18 'icFields
                        sResult = "1|1|1|1|"
                    Case 19 'icIntegs
                        sResult = "1|1|1|1|"
                    Case 20 'icADT
                        sResult = "1|1|1|1|"
                    Case 21 'icTools
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 22 'icConnect
                        sResult = "1|1|1|1|"
                    Case 23 'ReportPackage
                        sResult = "1|1|1|1|1|1|1|"
                    Case 24 'RunClientSite
                        sResult = "1|"
                    Case 25 'RunVendorSite
                        sResult = "1|"
                    Case 26 'Currency
                        sResult = "1|1|"
                    Case 27 'Default = 0
                        sResult = "1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 28 'Inventory
                        ' The first Inventory flag is 0 for this level.
                        sResult = "0|1|1|1|1"
                    Case 29 'ClientPortal
                        sResult = "1|1|1|1|1| "
                    Case 30 'Leads & Contacts
                        sResult = "1|1|"
                    Case 31 'HR
                        sResult = "1|1|1|1|1|"
                End Select
            ' Levels "M" and "L" have no module cases, so sResult stays Nothing.
            Case "M"
                Select Case moduleID

                End Select
            Case "L"
                Select Case moduleID

                End Select

        End Select
        ' An unknown level, or a module outside 0 to 31, returns Nothing. gf_getSecuritySettings
        ' then passes that back with a return value of 0.
        Return sResult
    End Function

End Module
