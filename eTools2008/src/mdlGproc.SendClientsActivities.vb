' Exports the client and activity tables into the shared OutputStream, each as one tab-delimited
' line wrapped in <C>…<C/> or <A>…<A/> markers. Each routine can first call fp_BuildSQLString when
' its dirty flag is set. It then runs its SQL on cnGlobal and appends every row's fields to a
' module-level string. It updates the frmSendReceive progress label and bar per row, and writes
' the finished string with a single WriteLine after the loop. Both share iCount, OutputStream, the
' g_dsTC lookup tables and checkboxes on frmMainUpdate, and report the outcome through fb_DataOK,
' so OutputStream and cnGlobal must be open before either is called.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Module mdlGproc

    ''' <summary>
    ''' Client rows are exported only when sSQLCl is non-empty, ChkClient is unchecked and rsCLCount
    ''' is above zero. If any of these fails, nothing is written but fb_DataOK is still set True.
    ''' </summary>
    Public Sub fp_sendClientdata(ByRef objProg As frmSendReceive)

        ' Any runtime error jumps to ErrHandler, which shows the error number, sets fb_DataOK
        ' False and releases whatever reader or command was created.
        On Error GoTo ErrHandler
        ' Both start as Nothing so the error handler can tell whether they were ever created
        ' before closing them.
        Dim recDataClient As OleDbDataReader = Nothing
        Dim commandClient As OleDbCommand = Nothing
        'Check to see if we have changed Client table Records
        If isDirtyClient = True Then
            ' Called only when client records are flagged dirty; the test below then reads sSQLCl
            ' as it stands after this call.
            Call fp_BuildSQLString("CLIENT")
        End If
        'Send Client Table Information
        If sSQLCl <> "" And frmMainUpdate.DefInstance.ChkClient.CheckState = CheckState.Unchecked Then
            'Open Client tabled to read
            If rsCLCount > 0 Then
                ' Reset so the progress label and bar count from 1 up to rsCLCount for this table.
                iCount = 0

                ' Receives the rows matched by DataTable.Select lookups on the TERMS and CURRENCY
                ' tables in g_dsTC.
                Dim drRex() As DataRow      'Used to query datable

                commandClient = New OleDbCommand(sSQLCl, cnGlobal)
                ' ExecuteReader needs cnGlobal to be open; the reader then holds that connection
                ' until it is closed below.
                recDataClient = commandClient.ExecuteReader()

                'Init Storage variable
                MyDataClient = ""
                'Need to add some formatting to the Client record
                MyDataClient = MyDataClient & vbTab & "<C>"
                ' Rows are not separated from each other, only tab-prefixed, so consecutive rows
                ' run on in one line. The receiver must rely on a fixed 34 fields per client row:
                ' 12 core fields, 20 address/invoice fields, memo and MessageOnInvoice.
                Do While recDataClient.Read()
                    ' The wait cursor is set again on every row while the loop runs.
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    'ClientID
                    MyDataClient = MyDataClient + vbTab & recDataClient("ClientID") & ""
                    'ClientCompany
                    MyDataClient = MyDataClient + vbTab & recDataClient("ClientCompany") & ""
                    'ClientFedID
                    MyDataClient = MyDataClient + vbTab & recDataClient("ClientFedID") & ""
                    'ClientMainSalt
                    MyDataClient = MyDataClient + vbTab & recDataClient("ClientMainSalt") & ""
                    'ClientLname
                    MyDataClient = MyDataClient + vbTab & recDataClient("ClientLname") & ""
                    'ClientFName
                    MyDataClient = MyDataClient + vbTab & recDataClient("ClientFName") & ""
                    'ClientMI
                    MyDataClient = MyDataClient + vbTab & recDataClient("ClientMI") & ""
                    'ClientMainPhone
                    MyDataClient = MyDataClient + vbTab & recDataClient("ClientMainPhone") & ""
                    'ClientMainExt
                    MyDataClient = MyDataClient + vbTab & recDataClient("ClientMainExt") & ""
                    'ClientMainFax
                    MyDataClient = MyDataClient + vbTab & recDataClient("ClientMainFax") & ""
                    'Status
                    MyDataClient = MyDataClient + vbTab & recDataClient("Status") & ""
                    'EmployeeID
                    MyDataClient = MyDataClient + vbTab & recDataClient("EmployeeID") & ""
                    'Write only if the checkbox is checked.
                    If frmMainUpdate.DefInstance.ChkClientAddress.CheckState = CheckState.Checked Then
                        'ClientStreet
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientStreet") & ""
                        'ClientStreet2
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientStreet2") & ""
                        'ClientCity
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientCity") & ""
                        'ClientState
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientState") & ""
                        'ClientCountry
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientCountry") & ""
                        'ClientZip
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientZip") & ""
                        'ClientPhone
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientPhone") & ""
                        'ClientFax
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientFax") & ""
                        'ClientEmail
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientEmail") & ""
                        'MobileNumber
                        MyDataClient = MyDataClient + vbTab & recDataClient("MobileNumber") & ""
                        'ClientURL
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientURL") & ""
                        'ClientSince
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientSince") & ""
                        'Joint_Invoice
                        MyDataClient = MyDataClient & vbTab & recDataClient("Joint_Invoice")
                        'Email_Invoice
                        MyDataClient = MyDataClient & vbTab & recDataClient("Email_Invoice")
                        'ClientLastUpdated - timestamp
                        MyDataClient = MyDataClient + vbTab & recDataClient("LastUpdated") & ""
                        'QBLinkID
                        MyDataClient = MyDataClient & vbTab & recDataClient("QBLinkID") & ""
                        'Write Terms Name
                        drRex = g_dsTC.Tables("TERMS").Select("TermID='" & recDataClient("TermID").ToString & "'")
                        ' The first matching term's Name is sent. When TermID has no match, an
                        ' empty field is still appended so later columns keep their positions.
                        If drRex.Length > 0 Then
                            MyDataClient = MyDataClient & vbTab & drRex(0).Item("Name").ToString() & ""
                        Else
                            MyDataClient = MyDataClient & vbTab
                        End If
                        'Write Currency country
                        drRex = g_dsTC.Tables("CURRENCY").Select("CurrencyID='" & recDataClient("CurrencyID").ToString & "'")
                        ' Same rule for currency: the Country of the first match, or an empty
                        ' field when CurrencyID is not found.
                        If drRex.Length > 0 Then
                            MyDataClient = MyDataClient & vbTab & drRex(0).Item("Country").ToString() & ""
                        Else
                            MyDataClient = MyDataClient & vbTab
                        End If
                        'MainServiceTax
                        MyDataClient &= vbTab & recDataClient("MainServiceTax").ToString() & ""
                        'MainExpenseTax
                        MyDataClient &= vbTab & recDataClient("MainExpenseTax").ToString() & ""
                    Else
                        'Take the tabs of and Send Only Client E-mail, Web Site, & ClientSince
                        MyDataClient = MyDataClient + vbTab
                        ' With the tab on the line above, these eight empty fields take the place
                        ' of the eight address fields ClientStreet through ClientFax. That way
                        ' both branches emit exactly 20 fields after EmployeeID and the column
                        ' layout matches.
                        MyDataClient = MyDataClient + vbTab
                        MyDataClient = MyDataClient + vbTab
                        MyDataClient = MyDataClient + vbTab
                        MyDataClient = MyDataClient + vbTab
                        MyDataClient = MyDataClient + vbTab
                        MyDataClient = MyDataClient + vbTab
                        MyDataClient = MyDataClient + vbTab
                        'ClientEmail
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientEmail") & ""
                        'MobileNumber
                        MyDataClient = MyDataClient + vbTab & recDataClient("MobileNumber") & ""
                        'ClientURL
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientURL") & ""
                        'ClientSince
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientSince") & ""
                        'Joint_Invoice
                        MyDataClient = MyDataClient & vbTab & recDataClient("Joint_Invoice")
                        'Email_Invoice
                        MyDataClient = MyDataClient & vbTab & recDataClient("Email_Invoice")
                        'ClientLastUpdated - timestamp
                        MyDataClient = MyDataClient + vbTab & recDataClient("LastUpdated") & ""
                        'QBLinkID
                        MyDataClient = MyDataClient & vbTab & recDataClient("QBLinkID") & ""
                        'Write Terms Name
                        drRex = g_dsTC.Tables("TERMS").Select("TermID='" & recDataClient("TermID").ToString & "'")
                        ' The term and currency lookups repeat the checked branch, so a missing
                        ' match again yields an empty field rather than a dropped column.
                        If drRex.Length > 0 Then
                            MyDataClient = MyDataClient & vbTab & drRex(0).Item("Name").ToString() & ""
                        Else
                            MyDataClient = MyDataClient & vbTab
                        End If
                        'Write Currency country
                        drRex = g_dsTC.Tables("CURRENCY").Select("CurrencyID='" & recDataClient("CurrencyID").ToString & "'")
                        If drRex.Length > 0 Then
                            MyDataClient = MyDataClient & vbTab & drRex(0).Item("Country").ToString() & ""
                        Else
                            MyDataClient = MyDataClient & vbTab
                        End If
                        'MainServiceTax
                        MyDataClient &= vbTab & recDataClient("MainServiceTax").ToString() & ""
                        'MainExpenseTax
                        MyDataClient &= vbTab & recDataClient("MainExpenseTax").ToString() & ""
                    End If

                    'Don't Check the memo field...yes
                    If Not frmMainUpdate.DefInstance.chkMemoC.Checked Then
                        ' The memo goes out only when chkMemoC is unchecked; a checked box sends
                        ' an empty field so the column count per row stays the same.
                        MyDataClient = MyDataClient + vbTab & recDataClient("ClientMemo") & "".Replace("'", "''")
                    Else
                        MyDataClient = MyDataClient + vbTab
                    End If

                    'MessageOnInvoice
                    MyDataClient = MyDataClient + vbTab + recDataClient("MessageOnInvoice").ToString + ""

                    ' iCount is the 1-based number of the row just written; it feeds both the
                    ' label text and the progress bar value.
                    iCount = iCount + 1
                    objProg.UltraLabel1.Text = "Writing Client " & iCount & " of " & rsCLCount
                    objProg.UltraProgressBar1.Value = iCount
                    objProg.Refresh()
                    ' Lets the progress form repaint and handle input between rows, since the
                    ' whole table is read in this loop.
                    System.Windows.Forms.Application.DoEvents()
                Loop

                ' The closing marker goes on only after the loop. For example, two rows produce
                ' "<C>" with a leading tab, then 68 tab-prefixed fields, then a tab and "<C/>",
                ' written as a single line.
                MyDataClient = MyDataClient + vbTab & "<C/>"
                'Write Client Data to temp file
                OutputStream.WriteLine(MyDataClient)
                'Close the tables.
                recDataClient.Close()
                ' Releasing the reader here frees cnGlobal for the next query; the handler relies
                ' on the Nothing check if an error happens later.
                recDataClient = Nothing
                commandClient.Dispose()
            End If

        End If
        ' Also reached when the table was skipped by the checks above, so True means no error
        ' rather than data sent.
        fb_DataOK = True
        ' Returning here keeps normal execution from falling through into the error handler.
        Return
ErrHandler:
        ' The failure flag is set before the message box so the caller sees it whatever the user
        ' does with the dialog.
        fb_DataOK = False
        MsgBox("Error No: " & Err.Number & " Occurred in Sending Client Information. ", MsgBoxStyle.OkOnly, "Error")
        ' Cleanup errors are ignored so a failed Close or Dispose cannot jump back into this
        ' handler.
        On Error Resume Next
        If recDataClient IsNot Nothing Then recDataClient.Close()
        If commandClient IsNot Nothing Then commandClient.Dispose()
        Return

    End Sub

    ''' <summary>
    ''' Activity rows follow the same pattern as clients, with 17 tab-prefixed fields per row. They
    ''' are sent only when sSQLAc is non-empty, ChkActivity is unchecked and rsACCount is above
    ''' zero.
    ''' </summary>
    Public Sub fp_sendActivitydata(ByRef objProg As frmSendReceive)

        On Error GoTo ErrHandler
        Dim recDataActivity As OleDbDataReader = Nothing
        Dim commandActivity As OleDbCommand = Nothing
        'Check to see if we have changed Activity table Records
        If isDirtyActivity = True Then
            ' Runs only when activity records are flagged dirty; the condition below reads sSQLAc
            ' after it.
            Call fp_BuildSQLString("ACTIVITY")
        End If
        'Send Activity Table Information
        If sSQLAc <> "" And frmMainUpdate.DefInstance.ChkActivity.CheckState = CheckState.Unchecked Then
            If rsACCount > 0 Then
                ' Restarts the shared counter so this table's progress runs from 1 to rsACCount.
                iCount = 0

                commandActivity = New OleDbCommand(sSQLAc, cnGlobal)

                ' The reader holds cnGlobal until the Close after the loop or in the handler.
                recDataActivity = commandActivity.ExecuteReader()
                'Init Storage variable
                MyDataActivity = ""
                ' The opening marker precedes the first row, and all rows are appended after it
                ' with no row separator.
                MyDataActivity = MyDataActivity & vbTab & "<A>"
                Do While recDataActivity.Read()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    'Activity: Table Fields ** Check for primary key changes 
                    'ActivityID (key field)
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("ActivityID") & ""
                    'Activity_Code
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("ActivityCode") & ""
                    'Activity_Sub
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("ActivitySub") & ""
                    'Activity_Billable
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("ActivityBillable") & ""
                    'Tax1_Rate
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("Tax1_Rate") & ""
                    'Tax2_Rate
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("Tax2_Rate") & ""
                    'Tax3_Rate
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("Tax3_Rate") & ""
                    'Activity_Description
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("ActivityDescription") & ""
                    'QBLinkID
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("QBLinkID") & ""
                    'AC_CostRate
                    If frmMainUpdate.DefInstance.txtCurMulAct.Text = "" Then
                        ' With txtCurMulAct empty the cost rate is sent unchanged. Otherwise it is
                        ' multiplied by that text, converted implicitly under Option Strict Off.
                        ' For example, a rate of 50 and a text of "1.2" send 60.
                        MyDataActivity = MyDataActivity & vbTab & recDataActivity("AC_CostRate") & ""
                    Else
                        ' A null rate is not multiplied; an empty field is sent instead so the
                        ' column stays in place.
                        If Not (IsDBNull(recDataActivity("AC_CostRate"))) Then
                            MyDataActivity = MyDataActivity & vbTab & recDataActivity("AC_CostRate") * frmMainUpdate.DefInstance.txtCurMulAct.Text
                        Else
                            MyDataActivity = MyDataActivity & vbTab
                        End If
                    End If
                    'AC_BillRate
                    If frmMainUpdate.DefInstance.txtCurMulAct.Text = "" Then
                        ' The bill rate follows the same rule as the cost rate: raw when no
                        ' multiplier is given, scaled when one is, empty when null.
                        MyDataActivity = MyDataActivity & vbTab & recDataActivity("AC_BillRate") & ""
                    Else
                        If Not (IsDBNull(recDataActivity("AC_BillRate"))) Then
                            MyDataActivity = MyDataActivity & vbTab & recDataActivity("AC_BillRate") * frmMainUpdate.DefInstance.txtCurMulAct.Text
                        Else
                            MyDataActivity = MyDataActivity & vbTab
                        End If
                    End If
                    'IsInActive
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("IsInActive") & ""
                    'AC_MinHours
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("AC_MinHours") & ""

                    'AC_Memo
                    If Not frmMainUpdate.DefInstance.chkMemoAC.Checked Then
                        ' The activity memo is sent only when chkMemoAC is unchecked; otherwise an
                        ' empty field keeps the count at 17.
                        MyDataActivity = MyDataActivity & vbTab & recDataActivity("AC_Memo") & "".Replace("'", "''")
                    Else
                        MyDataActivity = MyDataActivity & vbTab
                    End If
                    'IncomeAccountID
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("IncomeAccountID") & ""
                    'ExpenseAccountID
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("ExpenseAccountID") & ""
                    'OTBR
                    MyDataActivity = MyDataActivity & vbTab & recDataActivity("OTBR") & ""

                    iCount = iCount + 1
                    ' Shows the row number against rsACCount, the same count that gates this
                    ' block.
                    objProg.UltraLabel1.Text = "Writing Activity " & iCount & " of " & rsACCount
                    objProg.UltraProgressBar1.Value = iCount
                    objProg.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                Loop
                ' One WriteLine after the closing marker puts the whole activity table on a single
                ' output line.
                MyDataActivity = MyDataActivity + vbTab & "<A/>"
                OutputStream.WriteLine(MyDataActivity)
                recDataActivity.Close()
                recDataActivity = Nothing
                commandActivity.Dispose()
                ' Both objects are set to Nothing so nothing stale is held after the table is
                ' written.
                commandActivity = Nothing

            End If
        End If

        ' Set True both after a full export and when the table was skipped by the checks above.
        fb_DataOK = True
        Return

ErrHandler:
        ' Error number 94 is not reported. Resume Next continues after the statement that raised
        ' it, so that step is skipped and the loop goes on without clearing fb_DataOK.
        If VB.Err.Number = 94 Then
            Resume Next
        End If
        ' Unlike the client routine, the message is shown before fb_DataOK is set False, but both
        ' end with the flag False.
        MsgBox("Error No: " & Err.Number & " Occurred in Sending Activity Information. ", MsgBoxStyle.OkOnly, "Error")
        fb_DataOK = False
        ' Errors while releasing the reader or command are ignored so cleanup cannot loop back
        ' into the handler.
        On Error Resume Next
        If recDataActivity IsNot Nothing Then recDataActivity.Close()
        If commandActivity IsNot Nothing Then commandActivity.Dispose()
        Return
    End Sub
End Module
