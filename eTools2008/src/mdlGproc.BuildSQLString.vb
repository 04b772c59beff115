' Builds the SELECT statements that decide which records of one data area are taken: clients,
' projects, activities, expenses, employees/vendors, project controls or terms. It reads the
' user's choices from the controls of frmMainUpdate.DefInstance. Nothing is returned: each
' statement is written into a module-level string such as sSQLCl, sSQLPr or sSQLEV, and fp_BuildRS
' is then called with a key so it can work from the strings just stored. Filters from option
' buttons and paired From/To combo boxes are joined into one WHERE clause, and child-table queries
' are made from the parent query by swapping its select list for one key column and nesting it in
' an IN subquery. The text of date literals and the trailing semicolons depends on
' gs_DataProvider.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports BQInstrument90.BQInstrumentation
Partial Module mdlGproc

    ''' <summary>
    ''' TabName picks the branch and must be exactly "CLIENT", "PROJ", "ACTIVITY", "EXP", "EmpVen",
    ''' "Projctn" or "Terms", because Select Case matches strings case-sensitively. Any other value
    ''' builds nothing and calls nothing, apart from the clearing done before the Select Case. In
    ''' group mode the key passed to fp_BuildRS can differ from TabName ("ActGrp", "ExpGrp" or
    ''' "EmpOrVenGrp"), so fp_BuildRS must accept those keys too.
    ''' </summary>
    Public Sub fp_BuildSQLString(ByVal TabName As String)
        ' Holds string lengths used to drop a trailing semicolon and, in the project branch, to
        ' cut the front off the project query.
        Dim Count As Integer
        Dim SQLCl2 As String
        Dim sWhere As String
        ' Used only in the Projctn branch, for the allocation query. It is never given a starting
        ' value, but Visual Basic string comparison treats Nothing like "", so the <> "" tests
        ' behave as if it began empty.
        Dim sWhere_ As String
        ' Three copies of the finished project query. Each one becomes a subquery on a different
        ' key column: FSID, FSExpID or BudgetID.
        Dim ssql2, ssql3, ssql4 As String

        Try
            ' These clearing blocks run before the Select Case and test every area's check box,
            ' whatever TabName is. So a call for one tab also empties the strings of any other
            ' area whose box is checked.
            If frmMainUpdate.DefInstance.ChkClient.CheckState = CheckState.Checked Then
                sSQLCl = "" : sSQLCliContact = ""
            End If

            ' The project box also clears the fee schedule, expense fee schedule and budget
            ' strings, because the PROJ branch derives all of them from the project query.
            If frmMainUpdate.DefInstance.ChkProject.CheckState = CheckState.Checked Then

                sSQLFSID = ""
                sSQLFSD = ""
                sSQLPr = ""
                sSQLEFSID = ""
                sSQLEFSD = ""
                sSQLBud = ""
                sSQLBudA = ""
                sSQLBudE = ""
            End If

            If frmMainUpdate.DefInstance.ChkActivity.CheckState = CheckState.Checked Then
                sSQLAc = ""
                sSQLAGID = ""
                sSQLAGD = ""
            End If

            If frmMainUpdate.DefInstance.ChkExpense.CheckState = CheckState.Checked Then
                sSQLEx = ""
                sSQLEXGD = ""
                sSQLEXGID = ""
            End If

            If frmMainUpdate.DefInstance.ChkEmpVen.CheckState = CheckState.Checked Then
                sSQLEV = ""
                sSQLEGID = ""
                sSQLEGD = ""
            End If

            If frmMainUpdate.DefInstance.ChkProjCnt.CheckState = CheckState.Checked Then
                sSQLPC = ""
            End If

            If frmMainUpdate.DefInstance.chkTerms.CheckState = CheckState.Checked Then
                sSQLTR = ""

            End If
            ' Every branch starts with an empty filter. Most later conditions are appended with "
            ' AND " only when text is already present, so the first condition never gets a leading
            ' AND.
            sWhere = ""
            Select Case TabName
                Case "CLIENT"
                    ' The dirty flag is reset as soon as this branch is entered, before the check
                    ' box test, so it ends False even when no query is built.
                    isDirtyClient = False

                    ' A wait cursor is shown while the client queries are built. It goes back to
                    ' the default cursor on both exits of this branch.
                    Cursor.Current = Cursors.WaitCursor
                    ' With ChkClientAddress checked, the select list also takes street, city,
                    ' state, country, zip, phone and fax columns. Both forms end in " FROM
                    ' Client", which the contact query below searches for.
                    If frmMainUpdate.DefInstance.ChkClientAddress.CheckState = CheckState.Checked Then
                        sSQLCl = "SELECT ClientID, ClientCompany, ClientFedID, ClientMainSalt, ClientLName, ClientFName, ClientMI, ClientMainPhone, ClientMainExt, ClientMainFax, Status, " & _
                        " ClientStreet, ClientStreet2,"
                        sSQLCl = sSQLCl & " ClientCity, ClientState,ClientCountry, ClientZip, ClientPhone, ClientFax, ClientEmail, ClientURL, ClientSince, Joint_Invoice, Email_Invoice, LastUpdated, QBLinkID, TermID, CurrencyID, MainServiceTax, MainExpenseTax, ClientMemo,EmployeeID,MobileNumber,MessageOnInvoice " & " FROM Client"
                    Else
                        sSQLCl = "SELECT ClientID, ClientCompany, ClientFedID, ClientMainSalt, ClientLName, ClientFName, ClientMI, ClientMainPhone, ClientMainExt, ClientMainFax, Status, ClientEmail,"
                        sSQLCl = sSQLCl & " ClientURL, ClientSince, Joint_Invoice, Email_Invoice, LastUpdated, QBLinkID, TermID, CurrencyID, MainServiceTax, MainExpenseTax, ClientMemo,EmployeeID,MobileNumber,MessageOnInvoice" & " FROM Client"
                    End If
                    ' When ChkClient is checked, the statement just built is thrown away. sSQLCl
                    ' ends empty, sSQLCliContact stays empty from the clearing above, and
                    ' view/send are disabled before fp_BuildRS runs.
                    If frmMainUpdate.DefInstance.ChkClient.CheckState = CheckState.Checked Then
                        sSQLCl = ""
                        frmMainUpdate.DefInstance.cmdView.Enabled = False
                        frmMainUpdate.DefInstance.cmdSend.Enabled = False
                        Cursor.Current = Cursors.Default
                        fp_BuildRS("CLIENT")
                        Exit Sub
                    End If
                    If frmMainUpdate.DefInstance.OptFromClient.Checked Then
                        If sWhere <> "" Then
                            sWhere = " AND "
                        End If
                        ' Combo text is trimmed and every single quote is doubled so the value
                        ' stays inside its literal. For example, O'Neil becomes 'O''Neil'. BETWEEN
                        ' includes both bounds.
                        sWhere = "(ClientID BETWEEN '" & frmMainUpdate.DefInstance.cmbclient1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbclient2.Text.Trim.Replace("'", "''") & "' )"

                    End If
                    If frmMainUpdate.DefInstance.OptFromDateCL.Checked Then

                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        Dim sFromDate, sToDate As String
                        ' Only the date part of each picker value is used. It goes through CStr
                        ' and CDate, then MakeUSDATE turns it into the text placed inside the
                        ' literal.
                        sFromDate = CStr(frmMainUpdate.DefInstance.cmbDateClient1.Value.Date)
                        sToDate = CStr(frmMainUpdate.DefInstance.cmbDateClient2.Value.Date)
                        sFromDate = MakeUSDATE(CDate(sFromDate))
                        sToDate = MakeUSDATE(CDate(sToDate))
                        ' ToUpper makes the provider test case-insensitive, so "sql" also matches.
                        ' The SQL provider gets dates in single quotes; any other provider gets
                        ' dates between # delimiters.
                        If gs_DataProvider.ToUpper = "SQL" Then
                            sWhere = sWhere & "(ClientSince BETWEEN '" & sFromDate & "'"
                            sWhere = sWhere & " AND '" & sToDate & "' )"
                        Else
                            sWhere = sWhere & "(ClientSince BETWEEN #" & sFromDate & "#"
                            sWhere = sWhere & " AND #" & sToDate & "# )"
                        End If
                    End If
                    If frmMainUpdate.DefInstance.OptFromStateCL.Checked Then

                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        sWhere = sWhere & "(ClientState BETWEEN '" & frmMainUpdate.DefInstance.cmbstatecl1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbstatecl2.Text.Trim.Replace("'", "''") & "' )"

                    End If
                    ' The WHERE keyword is added only when at least one filter was chosen. Either
                    ' way the statement ends in ";", which the subquery code below expects as its
                    ' last character.
                    If sWhere <> "" Then
                        sSQLCl = sSQLCl & " WHERE " & sWhere & ";"
                    Else
                        sSQLCl = sSQLCl & ";"
                    End If
                    ' The contact query is built from a copy, so sSQLCl itself keeps its semicolon
                    ' and select list.
                    SQLCl2 = sSQLCl
                    ' For the SQL provider the final ";" is removed, because this text is about to
                    ' be nested inside parentheses. For other providers Count is measured but the
                    ' string is left as it is.
                    If gs_DataProvider.ToUpper = "SQL" Then
                        Count = Len(SQLCl2)
                        SQLCl2 = Microsoft.VisualBasic.Left$(SQLCl2, Count - 1)
                    Else
                        Count = Len(SQLCl2)
                    End If
                    ' IndexOf finds the first case-sensitive "FROM". None of the client column
                    ' names contain it in upper case, so the cut starts at " FROM Client" and
                    ' keeps any WHERE clause. For example, "SELECT ClientID, ... FROM Client WHERE
                    ' (ClientID BETWEEN 'A' AND 'C' )" becomes "SELECT Client.ClientID FROM Client
                    ' WHERE (ClientID BETWEEN 'A' AND 'C' )".
                    SQLCl2 = SQLCl2.Substring(SQLCl2.IndexOf("FROM"))
                    SQLCl2 = "SELECT Client.ClientID " & SQLCl2
                    ' Contacts are limited to clients that pass the same filters as the client
                    ' query, and they are ordered by CliConID.
                    sSQLCliContact = "SELECT * FROM ClientContact WHERE ClientID IN"
                    sSQLCliContact = sSQLCliContact & "(" & SQLCl2 & ")ORDER BY ClientContact.CliConID;"
                    ' fp_BuildRS is called only after both sSQLCl and sSQLCliContact are set,
                    ' since it works from those module strings.
                    fp_BuildRS("CLIENT")
                    Cursor.Current = Cursors.Default
                    Exit Sub
                Case "PROJ"
                    isDirtyProject = False

                    Cursor.Current = Cursors.WaitCursor
                    ' With the project box checked, sSQLPr is left empty, and the derived fee
                    ' schedule and budget strings were already emptied above.
                    If frmMainUpdate.DefInstance.ChkProject.CheckState = CheckState.Checked Then
                        sSQLPr = ""


                        frmMainUpdate.DefInstance.cmdView.Enabled = False
                        frmMainUpdate.DefInstance.cmdSend.Enabled = False
                        Cursor.Current = Cursors.Default
                        fp_BuildRS("PROJ")
                        Exit Sub
                    Else
                        ' The derived queries below drop a fixed count of leading characters from
                        ' this exact text. Adding, removing or renaming any column here moves the
                        ' text that is left after that cut.
                        sSQLPr = "SELECT ProjectID, ParentProjectID, ProjectCode, ProjectPhase, ProjectName,ProjectStreet,"
                        sSQLPr = sSQLPr & " ProjectStreet2, ProjectCity, ProjectState, ProjectZip, ClientID, EmployeeID,"
                        sSQLPr = sSQLPr & " ProjectStatus, ProjectConType, ProjectConAmt, ProjectStartDate,ProjectOther1,ProjectOther2,ProjectOther3,ProjectOther4,ProjectOther5,ProjectPONum,DueDate, ProjectIRateDays, MainServiceTax,"
                        sSQLPr = sSQLPr & "MainExpenseTax, Joint_Invoice, Email_Invoice, ACRateSwitch, Use_ACfromBudgetOnly,ProjectBillSchedFreq,ProjectBillSchedRecurrAmt,"
                        sSQLPr = sSQLPr & "Use_ECfromBudgetOnly, Use_EmpfromBudgetOnly, SkipTEEVal, SkipELEval, PreventTEEL,"
                        sSQLPr = sSQLPr & " StopatLimit, ProjectRecurrExpFlag, ProjectIsPhase,FSID, FSExpID,BudgetID,QBLinkID, AutoApproveTE, AutoApproveEL,SendInvToContact,PercentComplete, TermID, CurrencyID, ProjectMemo, ContractLaborAmount, ContractExpAmount, ProjectCountry, FSID2, ProjectConSettlementPercent, "

                        sSQLPr = sSQLPr & " FSID2,MessageOnInvoice,DelayFSTriggerType,DelayFSTriggerValue " & " FROM Project "
                    End If


                    ' Filters are combined with AND: ID, state, client, employee, start date and
                    ' status. Each one is added only when its option is chosen.
                    If frmMainUpdate.DefInstance.OptFromIDPR.Checked Then

                        If sWhere <> "" Then
                            sWhere = " AND "
                        End If
                        sWhere = sWhere & "(ProjectID BETWEEN '" & frmMainUpdate.DefInstance.cmbproject1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbproject2.Text.Trim.Replace("'", "''") & "' )"

                    End If
                    If frmMainUpdate.DefInstance.OptFromSPR.Checked Then

                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        sWhere = sWhere & "(ProjectState BETWEEN '" & frmMainUpdate.DefInstance.cmbstate1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbstate2.Text.Trim.Replace("'", "''") & "' )"

                    End If
                    If frmMainUpdate.DefInstance.OptFromCIDPR.Checked Then

                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        sWhere = sWhere & "(ClientID BETWEEN '" & frmMainUpdate.DefInstance.cmbcid1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbcid2.Text.Trim.Replace("'", "''") & "' )"

                    End If
                    If frmMainUpdate.DefInstance.OptFromEIDPR.Checked Then

                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        sWhere = sWhere & "(EmployeeID BETWEEN '" & frmMainUpdate.DefInstance.cmbeid1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbeid2.Text.Trim.Replace("'", "''") & "' )"

                    End If
                    ' The dates are formatted the same way as in the client branch: quoted for the
                    ' SQL provider, #-delimited otherwise.
                    If frmMainUpdate.DefInstance.OptFromDatePR.Checked Then

                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        Dim sFromDate, sToDate As String


                        sFromDate = CStr(frmMainUpdate.DefInstance.CmbDatePR1.Value.Date)
                        sToDate = CStr(frmMainUpdate.DefInstance.CmbDatePR2.Value.Date)
                        sFromDate = MakeUSDATE(CDate(sFromDate))
                        sToDate = MakeUSDATE(CDate(sToDate))
                        If gs_DataProvider.ToUpper = "SQL" Then
                            sWhere = sWhere & "(ProjectStartDate BETWEEN '" & sFromDate & "'"
                            sWhere = sWhere & " AND '" & sToDate & "' )"
                        Else
                            sWhere = sWhere & "(ProjectStartDate BETWEEN #" & sFromDate & "#"
                            sWhere = sWhere & " AND #" & sToDate & "# )"
                        End If


                    End If
                    ' Any status text other than "All" (after trimming) adds an equality test on
                    ' ProjectStatus. "All" leaves the status unfiltered, and the match is
                    ' case-sensitive.
                    If Not frmMainUpdate.DefInstance.CmbStatusPR.Text.Trim = "All" Then
                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        sWhere = sWhere & "(ProjectStatus = '" & frmMainUpdate.DefInstance.CmbStatusPR.Text.Trim.Replace("'", "''") & "')"

                    End If
                    If sWhere <> "" Then
                        sSQLPr = sSQLPr & " WHERE " & sWhere & ";"
                    Else
                        sSQLPr = sSQLPr & ";"
                    End If
                    ' Three copies of the same statement, one for each derived family: fee
                    ' schedules by FSID, expense fee schedules by FSExpID and budgets by BudgetID.
                    ssql2 = sSQLPr
                    ssql3 = sSQLPr
                    ssql4 = sSQLPr

                    ' The three blocks do the same thing. For the SQL provider each copy loses its
                    ' ";". Because the copies are identical, Count ends equal to the length of
                    ' each one, and the cuts below reuse it for all three.
                    If gs_DataProvider.ToUpper = "SQL" Then
                        Count = Len(ssql2)
                        ssql2 = Microsoft.VisualBasic.Left$(ssql2, Count - 1)
                    Else
                        Count = Len(ssql2)
                    End If
                    If gs_DataProvider.ToUpper = "SQL" Then
                        Count = Len(ssql3)
                        ssql3 = Microsoft.VisualBasic.Left$(ssql3, Count - 1)
                    Else
                        Count = Len(ssql3)
                    End If

                    If gs_DataProvider.ToUpper = "SQL" Then
                        Count = Len(ssql4)
                        ssql4 = Microsoft.VisualBasic.Left$(ssql4, Count - 1)
                    Else
                        Count = Len(ssql4)
                    End If

                    ' Right$ keeps the last Count - 898 characters, which drops the first 898, and
                    ' the tail that remains gets a one-column select in front. For example, with
                    ' Count 1000 the last 102 characters are kept.
                    ssql2 = Microsoft.VisualBasic.Right$(ssql2, Count - 898)

                    ssql2 = "SELECT Project.FSID " & ssql2
                    ' Fee schedule headers and detail rows are selected by the FSID values of the
                    ' filtered projects.
                    sSQLFSID = "SELECT * from FeeSchedule where FSID IN"
                    sSQLFSID = sSQLFSID & "(" & ssql2 & ")ORDER BY FeeSchedule.FSID;"
                    sSQLFSD = "SELECT * FROM FeeScheduleDetail where FSID IN"
                    sSQLFSD = sSQLFSD & "(" & ssql2 & ")ORDER BY FeeScheduleDetail.FSID;"
                    ' This detail query is keyed on FSID2. Replace rewrites the subquery prefix,
                    ' and it only matches the exact text "SELECT Project.FSID " with its trailing
                    ' space, so that prefix above must stay as it is.
                    sSQLFSID2 = "SELECT * FROM FeeScheduleDetail where FSID IN"
                    sSQLFSID2 = sSQLFSID2 & "(" & ssql2.Replace("SELECT Project.FSID ", "SELECT Project.FSID2 ") & ")ORDER BY FeeScheduleDetail.FSID;"
                    ' Cut with the same Count, because ssql3 has the same length as ssql2.
                    ssql3 = Microsoft.VisualBasic.Right$(ssql3, Count - 898)
                    ssql3 = "SELECT Project.FSExpID " & ssql3
                    ' Visual Basic names are case-insensitive, so sSqlEFSID and sSqlEFSD are the
                    ' same module variables as sSQLEFSID and sSQLEFSD cleared above.
                    sSqlEFSID = "SELECT * from FeeScheduleExp where FSExpID IN"
                    sSqlEFSID = sSqlEFSID & "(" & ssql3 & ")ORDER BY FeeScheduleExp.FSExpID;"
                    sSqlEFSD = "SELECT * FROM FeeScheduleDetailExp where FSExpID IN"
                    sSqlEFSD = sSqlEFSD & "(" & ssql3 & ")ORDER BY FeeScheduleDetailExp.FSExpID;"
                    ssql4 = Microsoft.VisualBasic.Right$(ssql4, Count - 898)
                    ssql4 = "SELECT Project.BudgetID " & ssql4
                    ' Budget headers, budget activity lines and budget expense lines are all
                    ' selected by the BudgetID values of the filtered projects.
                    sSQLBud = "SELECT * from Budget where BudgetID IN"
                    sSQLBud = sSQLBud & "(" & ssql4 & ")ORDER BY Budget.BudgetID;"
                    sSQLBudA = "SELECT * FROM BudgetActivity where BudgetID IN"
                    sSQLBudA = sSQLBudA & "(" & ssql4 & ")ORDER BY BudgetActivity.BudgetID;"
                    sSQLBudE = "SELECT * FROM BudgetExpense where BudgetID IN"
                    sSQLBudE = sSQLBudE & "(" & ssql4 & ")ORDER BY BudgetExpense.BudgetID;"

                    ' fp_BuildRS runs only after the project query and all eight derived strings
                    ' are set.
                    fp_BuildRS("PROJ")

                Case "ACTIVITY"
                    isDirtyActivity = False
                    ' With the activity box checked, no activity query is built and fp_BuildRS
                    ' runs with sSQLAc empty.
                    If frmMainUpdate.DefInstance.ChkActivity.CheckState = CheckState.Checked Then
                        sSQLAc = ""
                        frmMainUpdate.DefInstance.cmdView.Enabled = False
                        frmMainUpdate.DefInstance.cmdSend.Enabled = False

                        fp_BuildRS("ACTIVITY")
                        Exit Sub
                    Else
                        ' In group mode three strings are built: the groups, the group details,
                        ' and the activities joined to ActivityGroupDetail through a condition in
                        ' their own WHERE. Because that WHERE already exists, later conditions
                        ' added directly to sSQLAc start with AND.
                        If frmMainUpdate.DefInstance.optActiivtyGrp.Checked = True Then
                            sSQLAGID = "SELECT AGID,AGDesc From ActivityGroup"
                            sSQLAGD = "SELECT AGDetailID,ActivityID,AGID From ActivityGroupDetail"
                            sSQLAc = "SELECT Activity.ActivityID, ActivityCode, ActivitySub,OTBR, ActivityBillable, "
                            sSQLAc = sSQLAc & "Tax1_Rate, Tax2_Rate, Tax3_Rate, ActivityDescription, "
                            sSQLAc = sSQLAc & "QBLinkID,AC_CostRate,AC_BillRate,IsInActive,AC_MinHours,AC_Memo,IncomeAccountID,ExpenseAccountID FROM Activity "
                            sSQLAc = sSQLAc & ",ActivityGroupDetail where Activity.ActivityID=ActivityGroupDetail.ActivityID "
                        Else
                            sSQLAc = "SELECT ActivityID, ActivityCode, ActivitySub,OTBR, ActivityBillable, "
                            sSQLAc = sSQLAc & "Tax1_Rate, Tax2_Rate, Tax3_Rate, ActivityDescription, "
                            sSQLAc = sSQLAc & "QBLinkID,AC_CostRate,AC_BillRate,IsInActive,AC_MinHours,AC_Memo,IncomeAccountID,ExpenseAccountID FROM Activity "
                        End If
                    End If
                    ' The activity ID range sets sWhere directly. It is the first filter in this
                    ' branch, so sWhere is empty at this point.
                    If frmMainUpdate.DefInstance.OptFromActivity.Checked Then
                        If sWhere <> "" Then
                            sWhere = " AND "
                        End If
                        sWhere = "(ActivityID BETWEEN '" & frmMainUpdate.DefInstance.cmbActivity1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbActivity2.Text.Trim.Replace("'", "''") & "' )"

                    End If
                    ' The group range is used twice: as an AGID filter in sWhere for the group
                    ' queries, and as an AND on ActivityGroupDetail.AGID added straight onto
                    ' sSQLAc, which closes that statement with ";". sWhere is reassigned here, so
                    ' it replaces any activity ID range set just before.
                    If frmMainUpdate.DefInstance.OptFromActivityGrp.Checked Then


                        If sWhere <> "" Then
                            sWhere = " AND "
                        End If
                        sWhere = "( AGID BETWEEN '" & frmMainUpdate.DefInstance.cmbActivityGrp1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbActivityGrp2.Text.Trim.Replace("'", "''") & "' )"
                        sSQLAc = sSQLAc & " AND ActivityGroupDetail.AGID BETWEEN '" & frmMainUpdate.DefInstance.cmbActivityGrp1.Text.Trim.Replace("'", "''") & "'  "
                        sSQLAc = sSQLAc & " AND '" & frmMainUpdate.DefInstance.cmbActivityGrp2.Text.Trim.Replace("'", "''") & "' ;"

                    End If
                    ' Billable is tested as -1 and non-billable as 0. Each option adds its own
                    ' condition.
                    If frmMainUpdate.DefInstance.OptActivityB.Checked Then
                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        sWhere = sWhere & "(ActivityBillable = -1 )"

                    End If
                    If frmMainUpdate.DefInstance.OptActivityNB.Checked Then
                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        sWhere = sWhere & "(ActivityBillable = 0 )"

                    End If
                    ' In group mode the WHERE goes onto the group and group detail queries, not
                    ' onto sSQLAc. For example, groups G1 to G3 give "SELECT AGID,AGDesc From
                    ' ActivityGroup WHERE ( AGID BETWEEN 'G1' AND 'G3' );". Outside group mode it
                    ' goes onto sSQLAc.
                    If sWhere <> "" Then
                        If frmMainUpdate.DefInstance.optActiivtyGrp.Checked = True Then
                            sSQLAGID = sSQLAGID & " WHERE " & sWhere & ";"
                            sSQLAGD = sSQLAGD & " WHERE " & sWhere & ";"
                        Else
                            sSQLAc = sSQLAc & " WHERE " & sWhere & ";"
                        End If

                    Else
                        If frmMainUpdate.DefInstance.optActiivtyGrp.Checked = True Then
                            sSQLAGID = sSQLAGID & ";"
                            sSQLAGD = sSQLAGD & ";"
                        Else
                            sSQLAc = sSQLAc & ";"
                        End If

                    End If


                    ' Group mode hands fp_BuildRS the "ActGrp" key, so the group strings are used
                    ' instead of the plain activity key.
                    If frmMainUpdate.DefInstance.optActiivtyGrp.Checked = True Then
                        fp_BuildRS("ActGrp")
                    Else
                        fp_BuildRS("ACTIVITY")
                    End If

                    Exit Sub
                ' The expense branch follows the activity branch step for step, with ExpenseGroup,
                ' ExpenseGroupDetail and XGID in place of the activity group tables.
                Case "EXP"
                    isDirtyExpense = False
                    If frmMainUpdate.DefInstance.ChkExpense.CheckState = CheckState.Checked Then
                        sSQLEx = ""
                        frmMainUpdate.DefInstance.cmdView.Enabled = False
                        frmMainUpdate.DefInstance.cmdSend.Enabled = False

                        fp_BuildRS("EXP")
                        Exit Sub
                    Else
                        ' In group mode expenses are joined to ExpenseGroupDetail in their own
                        ' WHERE, so the group range below is added to sSQLEx with AND.
                        If frmMainUpdate.DefInstance.optExpenseGrp.Checked = True Then

                            sSQLEXGID = "SELECT XGID,XGName From ExpenseGroup"
                            sSQLEXGD = "SELECT XGDetailID,ExpID,XGID From ExpenseGroupDetail "
                            sSQLEx = "SELECT Expense.ExpID, ExpCode, ExpSub, ExpDescription, ExpCost,  ExpMarkup, "
                            sSQLEx = sSQLEx & " ExpBillable, Tax1_Rate, Tax2_Rate, Tax3_Rate, QBLinkID,Reimbursable,IsInActive,Exp_Memo,ExpType,IncomeAccountID,ExpenseAccountID FROM Expense"

                            sSQLEx = sSQLEx & ", ExpenseGroupDetail  where  Expense.ExpID=ExpenseGroupDetail.ExpID "
                        Else
                            sSQLEx = "SELECT ExpID, ExpCode, ExpSub, ExpDescription, ExpCost,  ExpMarkup, "
                            sSQLEx = sSQLEx & " ExpBillable, Tax1_Rate, Tax2_Rate, Tax3_Rate, QBLinkID,Reimbursable,IsInActive,Exp_Memo,ExpType,IncomeAccountID,ExpenseAccountID FROM Expense"
                        End If
                    End If
                    If frmMainUpdate.DefInstance.OptFromExpense.Checked Then
                        If sWhere <> "" Then
                            sWhere = " AND "
                        End If
                        sWhere = "( ExpID BETWEEN '" & frmMainUpdate.DefInstance.cmbexpense1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbexpense2.Text.Trim.Replace("'", "''") & "' )"

                    End If
                    ' The XGID range replaces sWhere for the group queries, and is also added to
                    ' sSQLEx directly as a condition on ExpenseGroupDetail.XGID, ending that
                    ' statement with ";".
                    If frmMainUpdate.DefInstance.OptFromExpenseGrp.Checked Then

                        If sWhere <> "" Then
                            sWhere = " AND "
                        End If
                        sWhere = "( XGID BETWEEN '" & frmMainUpdate.DefInstance.cmbexpenseGrp1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbexpenseGrp2.Text.Trim.Replace("'", "''") & "' )"
                        sSQLEx = sSQLEx & " AND ExpenseGroupDetail.XGID BETWEEN '" & frmMainUpdate.DefInstance.cmbexpenseGrp1.Text.Trim.Replace("'", "''") & "'  "
                        sSQLEx = sSQLEx & " AND '" & frmMainUpdate.DefInstance.cmbexpenseGrp2.Text.Trim.Replace("'", "''") & "' ;"

                    End If
                    ' Billable and non-billable map to ExpBillable values -1 and 0.
                    If frmMainUpdate.DefInstance.OptExpenseB.Checked Then
                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        sWhere = sWhere & "(ExpBillable = -1 )"

                    End If
                    If frmMainUpdate.DefInstance.OptExpenseNB.Checked Then
                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        sWhere = sWhere & "(ExpBillable = 0 )"

                    End If
                    ' As with activities, in group mode the combined filter is applied to the
                    ' group and group detail queries, not to the expense query.
                    If sWhere <> "" Then
                        If frmMainUpdate.DefInstance.optExpenseGrp.Checked = True Then
                            sSQLEXGID = sSQLEXGID & " WHERE " & sWhere & ";"
                            sSQLEXGD = sSQLEXGD & " WHERE " & sWhere & ";"
                        Else
                            sSQLEx = sSQLEx & " WHERE " & sWhere & ";"
                        End If

                    Else
                        If frmMainUpdate.DefInstance.optExpenseGrp.Checked = True Then
                            sSQLEXGID = sSQLEXGID & ";"
                            sSQLEXGD = sSQLEXGD & ";"
                        Else
                            sSQLEx = sSQLEx & ";"
                        End If

                    End If
                    ' "ExpGrp" tells fp_BuildRS to use the expense group strings.
                    If frmMainUpdate.DefInstance.optExpenseGrp.Checked = True Then
                        fp_BuildRS("ExpGrp")
                    Else
                        fp_BuildRS("EXP")
                    End If

                    Exit Sub

                Case "EmpVen"
                    isDirtyEmpVen = False
                    ' Besides clearing the query and disabling view/send, the checked box resets
                    ' the lblempven caption.
                    If frmMainUpdate.DefInstance.ChkEmpVen.CheckState = CheckState.Checked Then
                        sSQLEV = ""
                        frmMainUpdate.DefInstance.lblempven.Text = " Selected Records ="
                        frmMainUpdate.DefInstance.cmdView.Enabled = False
                        frmMainUpdate.DefInstance.cmdSend.Enabled = False

                        fp_BuildRS("EmpVen")
                        Exit Sub
                    Else
                        ' OptEmpGrp and OptVenGrp both use group mode. They share the
                        ' EmployeeGroup tables and are told apart later only by the IsVendorGroup
                        ' condition.
                        If frmMainUpdate.DefInstance.OptEmpGrp.Checked = True Or frmMainUpdate.DefInstance.OptVenGrp.Checked = True Then

                            sSQLEGID = "SELECT EGID,EGName,IsVendorGroup From EmployeeGroup"
                            sSQLEGD = "SELECT EGDetailID,EmployeeID,EGID From EmployeeGroupDetail "
                            sSQLEV = "SELECT Employee.EmployeeID,EmpFName,EmpLName,EmpSalt, EmpMI,EmpStreet,EmpStreet2,Status, "
                            sSQLEV = sSQLEV & "EmpCity,EmpState,EmpZip,EmpHPhone,EmpExtension,EmpHFax,EmpEmail,"
                            sSQLEV = sSQLEV & "EmpCostRate,EmpBillRate,EPFedTax,IsSub,EmpReminderOnOff,EPSSec,EPMCare,"
                            sSQLEV = sSQLEV & "EPFuta, EPPension ,EPDeferred ,EmpAutoDeposit ,BQUser ,EmpLoadReminder,"
                            sSQLEV = sSQLEV & "EmpJobStatus,EmpCompTimeAvailable ,StandardHours, SelectionFlag, QBLinkID, AutoOTCheck, EmpNSS, StandardDayHours, EmpOTCostRate, EmpOTBillRate,EmpCompany,EmpDepartment,EmpTitle,OverheadFactor,EmpMemo,"
                            sSQLEV = sSQLEV & "EmpDateHired, EmpDateReleased,EmpURL,EmpOther1,EmpOther2,EmpContact,EPFedAllow,EPFedExtra,SubmitTo,EmpRole FROM Employee "

                            sSQLEV = sSQLEV & ", EmployeeGroupDetail  where  Employee.EmployeeID=EmployeeGroupDetail.EmployeeID"
                        Else

                            sSQLEV = "SELECT EmployeeID,EmpLName,EmpSalt, EmpFName, EmpMI,EmpStreet,EmpStreet2,Status, "
                            sSQLEV = sSQLEV & "EmpCity,EmpState,EmpZip,EmpHPhone,EmpExtension,EmpHFax,EmpEmail,"
                            sSQLEV = sSQLEV & "EmpCostRate,EmpBillRate,EPFedTax,IsSub,EmpReminderOnOff,EPSSec,EPMCare,"
                            sSQLEV = sSQLEV & "EPFuta, EPPension ,EPDeferred ,EmpAutoDeposit ,BQUser ,EmpLoadReminder,"
                            sSQLEV = sSQLEV & "EmpJobStatus,EmpCompTimeAvailable ,StandardHours, SelectionFlag, QBLinkID, AutoOTCheck, EmpNSS, StandardDayHours, EmpOTCostRate, EmpOTBillRate,EmpCompany,EmpDepartment,EmpTitle,OverheadFactor,EmpMemo,"
                            sSQLEV = sSQLEV & "EmpDateHired, EmpDateReleased,EmpURL,EmpOther1,EmpOther2,EmpContact,EPFedAllow,EPFedExtra,SubmitTo,EmpRole FROM Employee "

                        End If
                    End If
                    ' This sets sWhere rather than appending to it. Employees give IsSub = 0,
                    ' vendors give IsSub = -1, and both give no condition. When none of the three
                    ' is checked, sWhere stays "".
                    If frmMainUpdate.DefInstance.OptEmployee.Checked Then
                        sWhere = "( IsSub = 0 )"
                    ElseIf frmMainUpdate.DefInstance.OptVendor.Checked Then
                        sWhere = "( IsSub = -1 )"
                    ElseIf frmMainUpdate.DefInstance.OptBothEmpVen.Checked Then
                        sWhere = ""

                    End If

                    ' The employee ID range is appended after any IsSub condition. For example,
                    ' vendors from E1 to E9 give "( IsSub = -1 ) AND ( EmployeeID BETWEEN 'E1' AND
                    ' 'E9' )".
                    If frmMainUpdate.DefInstance.OptFromEmployee.Checked Then
                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        sWhere = sWhere & "( EmployeeID BETWEEN '" & frmMainUpdate.DefInstance.cmbemployee1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbemployee2.Text.Trim.Replace("'", "''") & "' )"

                    End If
                    ' The EGID range applies only in group mode with OptFromEmployeeGrp checked.
                    ' sWhere is reassigned here, so the group range replaces earlier filter text.
                    ' The same range is also added directly to sSQLEV and ends it with ";".
                    If ((frmMainUpdate.DefInstance.OptEmpGrp.Checked = True Or frmMainUpdate.DefInstance.OptVenGrp.Checked = True) And frmMainUpdate.DefInstance.OptFromEmployeeGrp.Checked = True) Then
                        If sWhere <> "" Then
                            sWhere = " AND "
                        End If
                        sWhere = "( EGID BETWEEN '" & frmMainUpdate.DefInstance.cmbemployeeGrp1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbemployeeGrp2.Text.Trim.Replace("'", "''") & "' )"
                        sSQLEV = sSQLEV & " AND EmployeeGroupDetail.EGID BETWEEN '" & frmMainUpdate.DefInstance.cmbemployeeGrp1.Text.Trim.Replace("'", "''") & "'  "
                        sSQLEV = sSQLEV & " AND '" & frmMainUpdate.DefInstance.cmbemployeeGrp2.Text.Trim.Replace("'", "''") & "' ;"
                    End If
                    ' The hire-date range uses the same provider-dependent date literal form as
                    ' the other branches.
                    If frmMainUpdate.DefInstance.OptFromDateEmp.Checked Then

                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        Dim sFromDate, sToDate As String

                        sFromDate = CStr(frmMainUpdate.DefInstance.cmbDateEmployee1.Value.Date)
                        sToDate = CStr(frmMainUpdate.DefInstance.cmbDateEmployee2.Value.Date)
                        sFromDate = MakeUSDATE(CDate(sFromDate))
                        sToDate = MakeUSDATE(CDate(sToDate))
                        If gs_DataProvider.ToUpper = "SQL" Then
                            sWhere = sWhere & "(EmpDateHired BETWEEN '" & sFromDate & "'"
                            sWhere = sWhere & " AND '" & sToDate & "' )"
                        Else
                            sWhere = sWhere & "(EmpDateHired BETWEEN #" & sFromDate & "#"
                            sWhere = sWhere & " AND #" & sToDate & "# )"
                        End If

                    End If
                    If frmMainUpdate.DefInstance.OptFromStateEmp.Checked Then
                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If
                        sWhere = sWhere & "( EmpState BETWEEN '" & frmMainUpdate.DefInstance.cmbstateemp1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbstateemp2.Text.Trim.Replace("'", "''") & "' )"

                    End If
                    ' Employee groups also require IsVendorGroup to be 0 or NULL, and vendor
                    ' groups require -1. The detail query gets only the shared filter. The two
                    ' remaining arms both attach the filter to sSQLEV.
                    If sWhere <> "" Then

                        If frmMainUpdate.DefInstance.OptEmpGrp.Checked Then
                            sSQLEGID = sSQLEGID & " WHERE " & sWhere & " AND ( IsVendorGroup = 0 OR IsVendorGroup IS NULL);"
                            sSQLEGD = sSQLEGD & " WHERE " & sWhere & ";"
                        ElseIf frmMainUpdate.DefInstance.OptVenGrp.Checked Then
                            sSQLEGID = sSQLEGID & " WHERE " & sWhere & " AND ( IsVendorGroup = -1);"
                            sSQLEGD = sSQLEGD & " WHERE " & sWhere & ";"
                        ElseIf frmMainUpdate.DefInstance.OptBothEmpVen.Checked Then

                            sSQLEV = sSQLEV & " WHERE " & sWhere & ";"
                        Else
                            sSQLEV = sSQLEV & " WHERE " & sWhere & ";"
                        End If

                    Else

                        ' Even with no filters, group queries are still limited by IsVendorGroup,
                        ' so employee and vendor groups never mix.
                        If frmMainUpdate.DefInstance.OptEmpGrp.Checked Then
                            sSQLEGID = sSQLEGID & " WHERE (IsVendorGroup=0 OR IsVendorGroup IS NULL) ;"
                            sSQLEGD = sSQLEGD & ";"
                        ElseIf frmMainUpdate.DefInstance.OptVenGrp.Checked Then
                            sSQLEGID = sSQLEGID & " WHERE (IsVendorGroup=-1) ;"
                            sSQLEGD = sSQLEGD & ";"

                        Else
                            sSQLEV = sSQLEV & ";"
                        End If

                    End If


                    ' The security query is built only while ChkSecurity is visible. With
                    ' OptEmployee or OptVendor checked and no ID range, it reads "SELECT
                    ' ModuleID,EmployeeID,Settings FROM SecurityTable;" and includes SUPERVISOR.
                    ' With OptBothEmpVen and no range, SUPERVISOR is excluded.
                    If frmMainUpdate.DefInstance.ChkSecurity.Visible Then
                        If frmMainUpdate.DefInstance.OptEmployee.Checked Or frmMainUpdate.DefInstance.OptVendor.Checked Or frmMainUpdate.DefInstance.OptFromEmployee.Checked Then
                            sSQLSec = "SELECT ModuleID,EmployeeID,Settings FROM SecurityTable"
                        Else
                            sSQLSec = "SELECT ModuleID,EmployeeID,Settings FROM SecurityTable Where EmployeeID <> 'SUPERVISOR'"
                        End If
                        ' sWhere is cleared so the IsSub, group, date and state filters do not
                        ' reach the security query; only the employee ID range carries over.
                        sWhere = ""
                        If frmMainUpdate.DefInstance.OptFromEmployee.Checked Then

                            ' An ID range excludes 'SUPERVISOR' inside the range condition itself,
                            ' so that row stays out however the base statement was chosen.
                            sWhere = "(EmployeeID BETWEEN '" & frmMainUpdate.DefInstance.cmbemployee1.Text.Trim.Replace("'", "''") & "'"
                            sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbemployee2.Text.Trim.Replace("'", "''") & "' ) AND EmployeeID <> 'SUPERVISOR'"
                        End If
                        If sWhere <> "" Then
                            sSQLSec = sSQLSec & " WHERE " & sWhere & ";"
                        Else
                            sSQLSec = sSQLSec & ";"
                        End If
                    End If
                    ' The group key is used whenever either group option is checked, even if
                    ' OptFromEmployeeGrp is not.
                    If frmMainUpdate.DefInstance.OptEmpGrp.Checked Or frmMainUpdate.DefInstance.OptVenGrp.Checked Then
                        fp_BuildRS("EmpOrVenGrp")
                    Else
                        fp_BuildRS("EmpVen")
                    End If


                    Exit Sub

                Case "Projctn"
                    isDirtyProjctn = False
                    ' The checked box clears both the project control query and the allocation
                    ' query and resets the lblProjctn caption.
                    If frmMainUpdate.DefInstance.ChkProjCnt.CheckState = CheckState.Checked Then
                        sSQLPC = ""
                        sSQLAI = ""
                        frmMainUpdate.DefInstance.lblProjctn.Text = " Selected Records ="
                        frmMainUpdate.DefInstance.cmdView.Enabled = False
                        frmMainUpdate.DefInstance.cmdSend.Enabled = False
                        fp_BuildRS("Projctn")
                        Exit Sub
                    Else
                        ' sSQLPC reads project controls, and sSQLAI reads the per-employee project
                        ' data that is later kept only when allocation is chosen.
                        sSQLPC = "SELECT ProjectControlID,ProjectID, ControlType, ControlID From ProjectControl"
                        sSQLAI = "SELECT LineID, EmployeeID, ProjectID,ID, Units, IsExpense From EmployeeProjectData"
                    End If
                    ' The project range starts sWhere for the control query.
                    If frmMainUpdate.DefInstance.OptFromprojectctn.Checked Then


                        If sWhere <> "" Then
                            sWhere = " AND "
                        End If
                        sWhere = "( ProjectID BETWEEN '" & frmMainUpdate.DefInstance.cmbProjctn1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbProjctn2.Text.Trim.Replace("'", "''") & "' )"

                    End If
                    ' With chkAllocateItems checked, the same project range is copied into the
                    ' separate allocation filter.
                    If frmMainUpdate.DefInstance.chkAllocateItems.Checked Then
                        sWhere_ = "( ProjectID BETWEEN '" & frmMainUpdate.DefInstance.cmbProjctn1.Text.Trim.Replace("'", "''") & "'"
                        sWhere_ = sWhere_ & " AND '" & frmMainUpdate.DefInstance.cmbProjctn2.Text.Trim.Replace("'", "''") & "' )"
                    End If
                    ' The list "ControlType IN (" is opened once when any of the three type boxes
                    ' is checked, and the blocks below close it.
                    If frmMainUpdate.DefInstance.ChkPCEmp.Checked Or frmMainUpdate.DefInstance.ChkPCAct.Checked Or frmMainUpdate.DefInstance.ChkPCExp.Checked Then
                        If sWhere <> "" Then
                            sWhere = sWhere & " AND "
                        End If

                        sWhere = sWhere & "ControlType IN ("
                    End If
                    ' An employee control adds type 1, giving "ControlType IN (1)".
                    If frmMainUpdate.DefInstance.ChkPCEmp.Checked Then
                        If sWhere <> "" Then
                            sWhere = sWhere
                        End If
                        sWhere = sWhere & "1)"
                    End If
                    ' If type 1 is already present, the closing ")" is cut and ",2)" appended, so
                    ' "(1)" becomes "(1,2)"; otherwise the list is "(2)". This also limits the
                    ' allocation query to IsExpense 0.
                    If frmMainUpdate.DefInstance.ChkPCAct.Checked Then
                        If sWhere <> "" Then
                            sWhere = sWhere
                        End If
                        If frmMainUpdate.DefInstance.ChkPCEmp.Checked Then
                            sWhere = Microsoft.VisualBasic.Left(sWhere, sWhere.Length - 1)
                        End If
                        If frmMainUpdate.DefInstance.ChkPCEmp.Checked Then
                            sWhere = sWhere & ",2)"
                        Else
                            sWhere = sWhere & "2)"
                        End If
                        If sWhere_ <> "" Then
                            sWhere_ = sWhere_ & " AND "
                        End If

                        sWhere_ = sWhere_ & "IsExpense  IN(0)"

                    End If
                    ' Type 3 is added the same way. All three boxes give "ControlType IN (1,2,
                    ' 3)", and expense alone gives "(3)".
                    If frmMainUpdate.DefInstance.ChkPCExp.Checked Then
                        If sWhere <> "" Then
                            sWhere = sWhere
                        End If
                        If frmMainUpdate.DefInstance.ChkPCEmp.Checked Or frmMainUpdate.DefInstance.ChkPCAct.Checked Then
                            sWhere = Microsoft.VisualBasic.Left(sWhere, sWhere.Length - 1)
                        End If
                        If frmMainUpdate.DefInstance.ChkPCEmp.Checked Or frmMainUpdate.DefInstance.ChkPCAct.Checked Then
                            sWhere = sWhere & ", 3)"
                        Else
                            sWhere = sWhere & "3)"
                        End If
                        ' When the activity box already wrote "IsExpense  IN(0)", its last ")" is
                        ' swapped for ",-1)", giving IN(0,-1). Otherwise the allocation filter
                        ' gets IN(-1).
                        If frmMainUpdate.DefInstance.ChkPCAct.Checked Then
                            sWhere_ = Microsoft.VisualBasic.Left(sWhere_, sWhere_.Length - 1) & ",-1)"
                        Else
                            If sWhere_ <> "" Then
                                sWhere_ = sWhere_ & " AND "
                            End If

                            sWhere_ = sWhere_ & "IsExpense  IN(-1)"
                        End If

                    End If
                    ' The allocation query gets its WHERE only when the control filter is
                    ' non-empty, because both statements share this test.
                    If sWhere <> "" Then
                        sSQLPC = sSQLPC & " WHERE " & sWhere & ";"
                        sSQLAI = sSQLAI & " WHERE " & sWhere_ & ";"
                    Else
                        sSQLPC = sSQLPC & ";"
                        sSQLAI = sSQLAI & ";"
                    End If

                    ' sSQLAI is emptied unless chkAllocateItems is checked, so fp_BuildRS receives
                    ' an allocation query only when allocation was chosen.
                    If frmMainUpdate.DefInstance.chkAllocateItems.Checked = False Then
                        sSQLAI = ""
                    End If

                    fp_BuildRS("Projctn")
                    Exit Sub
                Case "Terms"
                    isDirtyTerms = False
                    ' The checked terms box clears sSQLTR, resets lblTerms and disables view/send
                    ' before fp_BuildRS.
                    If frmMainUpdate.DefInstance.chkTerms.CheckState = CheckState.Checked Then
                        sSQLTR = ""
                        frmMainUpdate.DefInstance.lblTerms.Text = " Selected Records ="
                        frmMainUpdate.DefInstance.cmdView.Enabled = False
                        frmMainUpdate.DefInstance.cmdSend.Enabled = False
                        fp_BuildRS("Terms")
                        Exit Sub
                    Else
                        ' Every TermsTable column is selected. The only filter is the Name range
                        ' below.
                        sSQLTR = "SELECT *FROM TermsTable"
                    End If
                    If frmMainUpdate.DefInstance.OptFromTerms.Checked Then
                        If sWhere <> "" Then
                            sWhere = " AND "
                        End If
                        ' Term names are compared as an inclusive range of quoted literals, with
                        ' single quotes doubled.
                        sWhere = "( Name BETWEEN '" & frmMainUpdate.DefInstance.cmbTerms1.Text.Trim.Replace("'", "''") & "'"
                        sWhere = sWhere & " AND '" & frmMainUpdate.DefInstance.cmbTerms2.Text.Trim.Replace("'", "''") & "' )"
                    End If
                    If sWhere <> "" Then
                        sSQLTR = sSQLTR & " WHERE " & sWhere & ";"
                    Else
                        sSQLTR = sSQLTR & ";"

                    End If
                    fp_BuildRS("Terms")
            End Select
        Catch ex As Exception
            ' InStr returns the match position, or 0 when the text is absent, so a nonzero result
            ' counts as True in the Or. Connection failures get the "Connect Error..." caption,
            ' and all other exceptions get the application's general caption. Both calls pass
            ' False as the second argument.
            If InStr(ex.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or ex.Message = "Connection failure" Then
                gp_ExceptionHandler(ex, False, "Connect Error...")

            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            End If

        End Try
    End Sub
End Module
