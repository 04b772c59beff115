' Imports a received text file into local data, one tagged section at a time. The whole file is
' read into the shared gs_NetString. Each section is found by an opening tag such as "<C>" and a
' closing tag such as "<C/>". The text between them is split on tabs into a flat field array, and
' its length divided by the fields per row gives the row count for the progress bar. Each array
' and count is stored in shared variables before its receive routine is called with only the
' progress form, and the outcome is read back from a shared flag (Security alone goes through
' fp_ReceiveRecords with a key filter). Sections run in a fixed order from <S> through <TER>, and
' when any opening tag was found the file is marked as imported and may then be deleted.
Option Strict Off
Option Explicit On

Partial Public Class frmeToolsReceive
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Loads every tagged section of the selected file, in a fixed order, through the matching
	''' receive routine. The first routine that reports failure stops the import, and the file is
	''' then not marked as imported. Any exception ends the import and its message is shown.
	''' </summary>
	Public Sub fp_ReceiveeUpdate(ByVal sFile As String)
        ' Each StartX/EndX pair holds the 1-based InStr position of a section's opening tag "<X>"
        ' and closing tag "<X/>". A value of 0 means the tag is absent, and only the first
        ' occurrence of each tag is ever found.
        Dim StartA, StartC, StartE, StartF, StartFD, StartP, StartPC As Integer
        Dim StartEF, StartT, StartMD, StartMER, StartMEE, StartXG, StartXGD As Integer
        Dim StartEFD, StartEV, StartS, StartAG, StartAGD, StartEG, StartEGD As Integer
        Dim EndA, EndC, EndE, EndF, EndFD, EndP, EndPC As Integer
        Dim EndEV, EndEF, EndEFD, EndT, EndMD, EndMER, EndMEE, EndXG, EndXGD, EndCC As Integer
        Dim EndS, EndAG, EndAGD, EndEG, EndEGD As Integer
        ' A new progress form is created for each import and is closed in the Finally block,
        ' whichever way the method ends.
        Dim fmProgress As New frmSendReceive
        Dim fs As System.IO.StreamReader
        'Read Netstring and load to table

        Try
            ' File1.Path is copied first only to test for a trailing backslash, so the join never
            ' doubles or drops the separator: C:\In gives C:\In\a.txt, while C:\ gives C:\a.txt.
            sFileName = File1.Path
            If Microsoft.VisualBasic.Strings.Right(sFileName, 1) <> "\" Then
                sFileName = File1.Path & "\" & sFile
            Else
                sFileName = File1.Path & sFile
            End If

            'Reading all Data's from file path
            fs = New System.IO.StreamReader(sFileName, System.Text.Encoding.Default)
            ' Every section below is cut from this one string. Only the order of the steps below
            ' decides the import order, not where the sections sit in the file.
            gs_NetString = fs.ReadToEnd()
            fs.Close()

            ' Display progress bar and explanatory label

            frmNavigator.DefInstance.Visible = False

            fmProgress.PictureBox1.Visible = False
            fmProgress.PictureBox2.Visible = True
            ' The database name in gs_DBName is appended to whatever text the label already holds.
            fmProgress.UltraLabel2.Text = fmProgress.UltraLabel2.Text & gs_DBName
            fmProgress.Show()
            fmProgress.Refresh() ' So the form actually appears

            ' The data starts at StartS + 4, one character past the three-character tag, and the
            ' length EndS - StartS - 4 stops just before "<S/>". With "<S>" at 1 and "<S/>" at 10,
            ' Mid returns positions 5 to 9. If the closing tag is missing, EndS is 0, the length
            ' is negative, Mid throws, and the Catch ends the import.
            StartS = InStr(gs_NetString, "<S>")
            EndS = InStr(gs_NetString, "<S/>")
            If StartS > 0 Then
                MyDataS = Mid(gs_NetString, StartS + 4, EndS - StartS - 4)
                If MyDataS.Trim <> "" Then
                    MyDataArrayS = Microsoft.VisualBasic.Split(MyDataS, vbTab)
                    ' Security rows have three tab-separated fields, so 12 fields give 4 rows. A
                    ' blank section assigns neither the array nor the total here.
                    STotal_Records = MyDataArrayS.Length / 3
                End If
                ' The rows are keyed by ModuleID and EmployeeID and follow the Security rule.
                fb_receiveSec = fp_ReceiveRecords(fmProgress, MyDataArrayS, New String() {"ModuleID", "EmployeeID", "Settings"}, "SecurityTable", OleDbDataAdapter_Sec, dsSecurity, "Security", STotal_Records, OptSecurityNO, OptSecurityO, OptSecurityABO, _
                    Nothing, Function(i) "ModuleID=" & Val(MyDataArrayS(i)) & " AND EmployeeID='" & MyDataArrayS(i + 1).Trim.Replace("'", "''") & "'")
                ' Clearing the array after the call means a later import with a blank <S> section
                ' passes Nothing rather than this import's rows.
                MyDataArrayS = Nothing
                ' fb_receiveSec holds the result of fp_ReceiveRecords. On failure the import stops
                ' before any later section and before the file is marked, while Finally still
                ' closes the progress form.
                If fb_receiveSec = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving Security data.", "eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            'EmployeeEVA
            StartEV = InStr(gs_NetString, "<EV>")
            ' The data offset is always the opening tag's length plus one: 4 after "<S>", 5 after
            ' "<EV>", 6 after "<EGD>" or "<TER>". The length subtracts the same amount so the
            ' slice ends just before the closing tag.
            EndEV = InStr(gs_NetString, "<EV/>")
            If StartEV > 0 Then
                MyDataEmpVen = Mid(gs_NetString, StartEV + 5, EndEV - StartEV - 5)
                If MyDataEmpVen.Trim <> "" Then
                    MyDataArrayEV = Microsoft.VisualBasic.Split(MyDataEmpVen, vbTab)

                    ' Rows in this section have 52 fields each, so 104 fields give 2 rows, which
                    ' becomes the progress bar maximum.
                    EVTotal_Records = MyDataArrayEV.Length / 52
                End If

                fmProgress.UltraProgressBar1.Maximum = EVTotal_Records
                fmProgress.UltraLabel1.Text = "Reading..."
                ' The call passes only the progress form, so the split rows are left in the shared
                ' MyDataArrayEV for it. Its outcome is read from the flag fb_ReceiveEmpVen,
                ' checked next.
                fp_ReceiveEmpVendata(fmProgress)

                If fb_ReceiveEmpVen = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving " & gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0) & " data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            ' Group headers (<EG>, three fields per row) and group details (<EGD>) are located
            ' together. The detail section is read only inside the header's block, so details
            ' without a header are ignored.
            StartEG = InStr(gs_NetString, "<EG>")
            EndEG = InStr(gs_NetString, "<EG/>")
            StartEGD = InStr(gs_NetString, "<EGD>")
            EndEGD = InStr(gs_NetString, "<EGD/>")

            If StartEG > 0 Then
                MyDataClient = Mid(gs_NetString, StartEG + 5, EndEG - StartEG - 5)
                If MyDataClient.Trim <> "" Then
                    MyDataArrayEG = Microsoft.VisualBasic.Split(MyDataClient, vbTab)
                    ' The header count is stored in EVTotal_Records, reused from the previous
                    ' step, and it alone sets the progress maximum. Details are split but not
                    ' counted.
                    EVTotal_Records = MyDataArrayEG.Length / 3
                End If
                If StartEGD > 0 Then
                    MyEmpGrpD = Mid(gs_NetString, StartEGD + 6, EndEGD - StartEGD - 6)
                    If MyEmpGrpD.Trim <> "" Then
                        MyDataArrayEGD = Microsoft.VisualBasic.Split(MyEmpGrpD, vbTab)

                    End If

                End If
                fmProgress.UltraProgressBar1.Maximum = EVTotal_Records
                fmProgress.UltraLabel1.Text = "Reading..."
                fp_ReceiveEmployeeGroup(fmProgress)

                ' fp_ReceiveEmpGrp is read here as the success flag left by
                ' fp_ReceiveEmployeeGroup.
                If fp_ReceiveEmpGrp = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving " & gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0) & " Group data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            StartA = InStr(gs_NetString, "<A>")
            EndA = InStr(gs_NetString, "<A/>")
            If StartA > 0 Then

                MyDataClient = Mid(gs_NetString, StartA + 4, EndA - StartA - 4)
                If MyDataClient.Trim <> "" Then
                    MyDataArrayClient = Microsoft.VisualBasic.Split(MyDataClient, vbTab)
                    ' Activity rows have 17 fields, so 34 fields give 2 rows. MyDataArrayClient is
                    ' shared scratch space for the <A>, <E>, <C>, <F> and <P> steps, so each of
                    ' them overwrites the previous one's rows.
                    ATotal_Records = MyDataArrayClient.Length / 17
                End If

                fmProgress.UltraProgressBar1.Maximum = ATotal_Records
                fmProgress.UltraLabel1.Text = "Reading..."
                fp_ReceiveActivityData(fmProgress)
                If fb_ReceiveActivity = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving " & gs_ActivityCode_CusLabels(0) & " data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

            End If

            StartAG = InStr(gs_NetString, "<AG>")
            EndAG = InStr(gs_NetString, "<AG/>")
            StartAGD = InStr(gs_NetString, "<AGD>")
            EndAGD = InStr(gs_NetString, "<AGD/>")
            ' The <AG> and <AGD> blocks here are independent. The activity group routine runs
            ' whenever <AGD> is present, even without <AG>. A file with <AG> but no <AGD> fills
            ' the group array without calling it.
            If StartAG > 0 Then
                MyDataClient = Mid(gs_NetString, StartAG + 5, EndAG - StartAG - 5)
                If MyDataClient.Trim <> "" Then
                    MyDataArrayAG = Microsoft.VisualBasic.Split(MyDataClient, vbTab)
                    ' Group rows have two fields each, so 6 fields give 3 groups, and the count
                    ' goes into ATotal_Records.
                    ATotal_Records = MyDataArrayAG.Length / 2
                End If
            End If
            If StartAGD > 0 Then
                MyActGrpD = Mid(gs_NetString, StartAGD + 6, EndAGD - StartAGD - 6)
                If MyActGrpD.Trim <> "" Then
                    MyDataArrayAGD = Microsoft.VisualBasic.Split(MyActGrpD, vbTab)
                End If
                fmProgress.UltraProgressBar1.Maximum = ATotal_Records
                fmProgress.UltraLabel1.Text = "Reading..."
                fp_ReceiveActivityGroup(fmProgress)
                If fp_ReceiveActGrp = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving " & gs_ActivityCode_CusLabels(0) & " Group data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            StartE = InStr(gs_NetString, "<E>")
            EndE = InStr(gs_NetString, "<E/>")
            If StartE > 0 Then

                MyDataClient = Mid(gs_NetString, StartE + 4, EndE - StartE - 4)
                If MyDataClient.Trim <> "" Then
                    MyDataArrayClient = Microsoft.VisualBasic.Split(MyDataClient, vbTab)
                    ' Expense rows have 16 fields, so 48 fields give 3 rows.
                    ETotal_Records = MyDataArrayClient.Length / 16
                End If

                fmProgress.UltraProgressBar1.Maximum = ETotal_Records
                fmProgress.UltraLabel1.Text = "Reading..."
                fp_ReceiveExpenseData(fmProgress)
                If fb_ReceiveExpense = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving " & gs_ExpenseCode_CusLabels(0) & " data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

            End If

            StartXG = InStr(gs_NetString, "<XG>")
            EndXG = InStr(gs_NetString, "<XG/>")
            StartXGD = InStr(gs_NetString, "<XGD>")
            EndXGD = InStr(gs_NetString, "<XGD/>")
            ' Expense groups follow the employee group pattern: two fields per header row are
            ' counted into ETotal_Records, and <XGD> details are read only inside the <XG> block.
            If StartXG > 0 Then
                MyDataClient = Mid(gs_NetString, StartXG + 5, EndXG - StartXG - 5)
                If MyDataClient.Trim <> "" Then
                    MyDataArrayXG = Microsoft.VisualBasic.Split(MyDataClient, vbTab)
                    ETotal_Records = MyDataArrayXG.Length / 2
                End If
                If StartXGD > 0 Then
                    MyXctGrpD = Mid(gs_NetString, StartXGD + 6, EndXGD - StartXGD - 6)
                    If MyXctGrpD.Trim <> "" Then
                        MyDataArrayXGD = Microsoft.VisualBasic.Split(MyXctGrpD, vbTab)
                    End If
                End If
                fmProgress.UltraProgressBar1.Maximum = ETotal_Records
                fmProgress.UltraLabel1.Text = "Reading..."
                fp_ReceiveExpenseGroup(fmProgress)
                If fp_ReceiveXctGrp = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving " & gs_ExpenseCode_CusLabels(0) & " Group data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            StartC = InStr(gs_NetString, "<C>")
            EndC = InStr(gs_NetString, "<C/>")
            If StartC > 0 Then

                MyDataClient = Mid(gs_NetString, StartC + 4, EndC - StartC - 4)
                If MyDataClient.Trim <> "" Then

                    MyDataArrayClient = Microsoft.VisualBasic.Split(MyDataClient, vbTab)
                    ' Client rows have 30 fields each.
                    CTotal_Records = MyDataArrayClient.Length / 30
                End If

                fmProgress.UltraProgressBar1.Maximum = CTotal_Records
                fmProgress.UltraLabel1.Text = "Reading..."
                fp_ReceiveClientData(fmProgress)
                If fb_ReceiveClient = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving " & gs_Client_CusLabels(0) & " data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

            End If
            'ClientContactA
            Dim StartCC1 As Integer
            StartCC1 = InStr(gs_NetString, "<CC>")
            EndCC = InStr(gs_NetString, "<CC/>")
            If StartCC1 > 0 Then

                MyDataClient = Mid(gs_NetString, StartCC1 + 5, EndCC - StartCC1 - 5)
                If MyDataClient.Trim <> "" Then
                    MyDataArrayCliContact = Microsoft.VisualBasic.Split(MyDataClient, vbTab)
                    ' Contact rows have 22 fields, and this count replaces the one the client step
                    ' left in CTotal_Records.
                    CTotal_Records = MyDataArrayCliContact.Length / 22

                End If

                fmProgress.UltraProgressBar1.Maximum = CTotal_Records
                fmProgress.UltraLabel1.Text = "Reading..."
                fp_ReceiveClientContact(fmProgress)
                If fb_ReceiveCliContact = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving " & gs_Client_CusLabels(0) & " Contact data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

            End If


            StartF = InStr(gs_NetString, "<F>")
            EndF = InStr(gs_NetString, "<F/>")
            StartFD = InStr(gs_NetString, "<FD>")
            EndFD = InStr(gs_NetString, "<FD/>")
            ' Fee schedule headers have 4 fields per row. <FD> details are split into MyFsDetails
            ' only inside this block, so a detail section without its header is ignored.
            If StartF > 0 Then

                MyDataClient = Mid(gs_NetString, StartF + 4, EndF - StartF - 4)
                If MyDataClient.Trim <> "" Then

                    MyDataArrayClient = Microsoft.VisualBasic.Split(MyDataClient, vbTab)
                    SFSTotal_Records = MyDataArrayClient.Length / 4
                End If
                If StartFD > 0 Then

                    MyFsdet = Mid(gs_NetString, StartFD + 5, EndFD - StartFD - 5)
                    If MyFsdet.Trim <> "" Then
                        MyFsDetails = Microsoft.VisualBasic.Split(MyFsdet, vbTab)
                    End If


                End If

                fmProgress.UltraProgressBar1.Maximum = SFSTotal_Records
                fmProgress.UltraLabel1.Text = "Reading..."
                fp_receivefeescheduledata(fmProgress)
                If fb_ReceiveFeeSchedule = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving FeeSchedule data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

            End If

            StartEF = InStr(gs_NetString, "<EF>")
            EndEF = InStr(gs_NetString, "<EF/>")
            StartEFD = InStr(gs_NetString, "<EFD>")
            EndEFD = InStr(gs_NetString, "<EFD/>")
            ' Expense fee schedules mirror the <F>/<FD> step with their own arrays, MyDataArrayEFS
            ' and MyEFsdetails, at four fields per header row.
            If StartEF > 0 Then

                MyDataClient = Mid(gs_NetString, StartEF + 5, EndEF - StartEF - 5)
                If MyDataClient.Trim <> "" Then
                    MyDataArrayEFS = Microsoft.VisualBasic.Split(MyDataClient, vbTab)
                    EFSTotal_Records = MyDataArrayEFS.Length / 4
                End If
                If StartEFD > 0 Then


                    MyEFsdet = Mid(gs_NetString, StartEFD + 6, EndEFD - StartEFD - 6)
                    If MyEFsdet.Trim <> "" Then
                        MyEFsdetails = Microsoft.VisualBasic.Split(MyEFsdet, vbTab)
                    End If
                End If

                fmProgress.UltraProgressBar1.Maximum = EFSTotal_Records
                fmProgress.UltraLabel1.Text = "Reading..."
                fp_receiveEfeescheduledata(fmProgress)
                If fb_ReceiveEFeeSchedule = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving ExpenseFeeSchedule data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

            End If
            ' Budget data has three parts. <B> rows have 9 fields and set the count in
            ' STotal_Records. The <BA> and <BE> sections are split only inside the <B> block and
            ' are not counted.
            StartMD = InStr(gs_NetString, "<B>")
            EndMD = InStr(gs_NetString, "<B/>")
            StartMER = InStr(gs_NetString, "<BA>")
            EndMER = InStr(gs_NetString, "<BA/>")
            StartMEE = InStr(gs_NetString, "<BE>")
            EndMEE = InStr(gs_NetString, "<BE/>")

            If StartMD > 0 Then

                MyBudDet = Mid(gs_NetString, StartMD + 4, EndMD - StartMD - 4)
                If MyBudDet.Trim <> "" Then
                    MyDataBudget = Microsoft.VisualBasic.Split(MyBudDet, vbTab)
                    STotal_Records = MyDataBudget.Length / 9
                End If
                If StartMER > 0 Then
                    MyBudDetA = Mid(gs_NetString, StartMER + 5, EndMER - StartMER - 5)
                    If MyBudDetA.Trim <> "" Then
                        MyDataBudgetA = Microsoft.VisualBasic.Split(MyBudDetA, vbTab)
                    End If
                End If
                If StartMEE > 0 Then
                    MyBudDetE = Mid(gs_NetString, StartMEE + 5, EndMEE - StartMEE - 5)
                    If MyBudDetE.Trim <> "" Then
                        MyDataBudgetE = Microsoft.VisualBasic.Split(MyBudDetE, vbTab)
                    End If
                End If
                fmProgress.UltraProgressBar1.Maximum = STotal_Records
                fmProgress.UltraLabel1.Text = "Reading..."
                fp_ReceiveBudgetDetails(fmProgress)
                If fb_ReceiveBudgets = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving " & gs_Budget_Cuslabels(0) & " data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
            StartP = InStr(gs_NetString, "<P>")
            EndP = InStr(gs_NetString, "<P/>")
            If StartP > 0 Then

                MyDataClient = Mid(gs_NetString, StartP + 4, EndP - StartP - 4)
                If MyDataClient.Trim <> "" Then
                    MyDataArrayClient = Microsoft.VisualBasic.Split(MyDataClient, vbTab)
                    ' Project rows have 47 fields, so 94 fields give 2 rows.
                    PTotal_Records = MyDataArrayClient.Length / 47
                End If

                fmProgress.UltraProgressBar1.Maximum = PTotal_Records
                fmProgress.UltraLabel1.Text = "Reading..."
                fp_receiveprojectdata(fmProgress)
                If fb_ReceiveProject = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving " & gs_Project_CusLabels(0) & " data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

            End If

            StartPC = InStr(gs_NetString, "<PC>")

            EndPC = InStr(gs_NetString, "<PC/>")
            ' A section with exactly one character between its tags is skipped: "<PC>" at 1 and
            ' "<PC/>" at 6 give 6 - 1 = 5. When both tags are absent the difference is 0, and the
            ' StartPC > 0 test below does the skipping.
            If EndPC - StartPC <> 5 Then
                If StartPC > 0 Then
                    MyDataPC = Mid(gs_NetString, StartPC + 5, EndPC - StartPC - 5)
                    If MyDataPC.Trim <> "" Then

                        MyDataArrayPC = Microsoft.VisualBasic.Split(MyDataPC, vbTab)
                        ' Control rows have 4 fields each.
                        PCTotal_Records = MyDataArrayPC.Length / 4
                    End If

                    fmProgress.UltraProgressBar1.Maximum = PCTotal_Records
                    fmProgress.UltraLabel1.Text = "Reading..."
                    fp_ReceiveProjectControl(fmProgress)
                    If fb_ReceiveProjCtn = False Then
                        MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving " & gs_Project_CusLabels(0) & " Control data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If
            End If
            'Control Allocate items

            StartPC = InStr(gs_NetString, "<AI>")

            ' The <AI> step reuses StartPC, EndPC, MyDataPC, MyDataArrayPC and PCTotal_Records
            ' from the <PC> step, with the same one-character skip rule.
            EndPC = InStr(gs_NetString, "<AI/>")
            If EndPC - StartPC <> 5 Then
                If StartPC > 0 Then
                    MyDataPC = Mid(gs_NetString, StartPC + 5, EndPC - StartPC - 5)
                    If MyDataPC.Trim <> "" Then

                        MyDataArrayPC = Microsoft.VisualBasic.Split(MyDataPC, vbTab)
                        ' Rows in this section have 6 fields each.
                        PCTotal_Records = MyDataArrayPC.Length / 6
                    End If

                    fmProgress.UltraProgressBar1.Maximum = PCTotal_Records
                    fmProgress.UltraLabel1.Text = "Reading..."
                    fp_ReceiveAllocateItems(fmProgress)
                    ' The outcome of fp_ReceiveAllocateItems is read from fb_ReceiveProjCtn, the
                    ' same flag the <PC> step checks.
                    If fb_ReceiveProjCtn = False Then
                        MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving " & gs_Project_CusLabels(0) & " Control Allocate Items.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If
            End If
            StartT = InStr(gs_NetString, "<TER>")
            EndT = InStr(gs_NetString, "<TER/>")
            If StartT > 0 Then

                ' "<TER>" is five characters, so the data starts at StartT + 6. Terms rows have 3
                ' fields each.
                MyDataTER = Mid(gs_NetString, StartT + 6, EndT - StartT - 6)
                If MyDataTER.Trim <> "" Then
                    MyDataArrayTER = Microsoft.VisualBasic.Split(MyDataTER, vbTab)
                    TERTotal_Records = MyDataArrayTER.Length / 3
                End If

                fmProgress.UltraProgressBar1.Maximum = TERTotal_Records
                fmProgress.UltraLabel1.Text = "Reading..."
                fp_ReceiveTerms(fmProgress)
                If fb_ReceiveTerms = False Then
                    MessageBox.Show("The receive process is stopped!" & vbNewLine & "An error was encountered while receiving Terms data.", "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

            End If

            ' StartPC now holds the <AI> position, so the <PC> tag is searched again here, and
            ' <CC> is checked through StartCC1.
            If StartPC = 0 And InStr(gs_NetString, "<PC>") = 0 And StartCC1 = 0 And StartE = 0 And StartA = 0 And StartP = 0 And StartMD = 0 And StartMER = 0 And StartMEE = 0 And StartEF = 0 And StartEFD = 0 And StartF = 0 And StartFD = 0 And StartC = 0 And StartXG = 0 And StartXGD = 0 And StartAG = 0 And StartAGD = 0 And StartEG = 0 And StartEGD = 0 And StartS = 0 And StartEV = 0 And StartT = 0 Then
                ' This branch runs only when no opening tag was found anywhere. The file is then
                ' neither marked nor offered for deletion.
                MessageBox.Show("The attachment did not have any valid data!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtPreview.Text = "Corrupt File! Please delete..."
                Exit Sub
            Else
                ' Any opening tag found, even around an empty section, leads here. By this point
                ' every section present has run without reporting failure.
                MessageBox.Show("Other Data Transferred As Per Data Receive Rules!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Append mode adds the marker to the end of the same file, in the same default
                ' encoding the file was read with.
                Dim sw1 As New System.IO.StreamWriter(sFileName, True, System.Text.Encoding.Default)
                'Checks whether the imported the data is earlier imported or not
                listart = InStr(gs_NetString, "PREVIOUSLY")
                ' The marker is written only if the text PREVIOUSLY occurs nowhere in the contents
                ' read at the start, so repeated imports of one file add it once. Because the
                ' search covers the whole string, that word inside section data also stops the
                ' marker.
                If listart = 0 Then
                    sw1.Write("FILE PREVIOUSLY IMPORTED")
                End If
                sw1.Close()
            End If
            ' Button2 makes No the default answer, so pressing Enter keeps the file.
            If MessageBox.Show("Would you like to Delete the received File(s)?", "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                ' The file is deleted on disk before its entry is removed from the list.
                System.IO.File.Delete(sFileName)
                ' This assumes sFile is the selected item in File1. If nothing is selected,
                ' RemoveAt throws after the file is already deleted, and the exception is
                ' reported by the Catch.
                File1.Items.RemoveAt(File1.SelectedIndex)
                File1.Refresh()
            End If

        Catch ex As Exception
            ' Any exception from reading, slicing or a receive routine ends the import here
            ' without marking the file. Sections that already ran are not undone by this method.
            MessageBox.Show("The receive process is stopped!" & vbNewLine & ex.Message, "BillQuick eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Finally also runs after each Exit Sub above, so the navigator form is shown again on
            ' every path.
            fmProgress.Close()
            frmNavigator.DefInstance.Visible = True
        End Try

    End Sub

End Class
