' Merges received project records into the Project table, taking them from the shared string array
' MyDataArrayClient, where each record fills 59 consecutive slots. The whole Project table is
' first loaded into dsProject so that each incoming ProjectID can be checked in memory. For every
' record, the Client, Employee, TermsTable and CurrencyMultiplier tables are queried for the
' referenced IDs, and the form's option buttons decide whether to skip, add automatically or ask.
' An existing project is updated by a hand-built UPDATE statement. A new one goes to
' mdlGproc.gf_AddOrModifyProject with the array and the record's starting offset. Progress is
' shown on the frmSendReceive passed in, and the outcome is left in fb_ReceiveProject.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win
Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

    ''-------------------------------------------------------------------
    ''fp_receiveprojectdata
    ''
    ''Process user selected Flat file to insert or update project records in the project table
    ''
    Public Sub fp_receiveprojectdata(ByRef objProg As frmSendReceive)
        ' One command on cnGlobal serves every lookup query in the loop. Its parameter list is
        ' cleared before each lookup because OleDb binds "?" placeholders by position, not by
        ' name, so a leftover parameter would shift the values.
        Dim myAcCmd As New OleDbCommand

        Dim sMsg As String
        Dim dRows() As System.Data.DataRow
        Dim Cnt As Integer
        Dim HasClient, HasEmployee As Boolean
        Dim iAnswer As Short

        Dim bMissingTerm As Boolean = False
        Dim bMissingCurrency As Boolean = False
        ' Becomes True once the user presses Cancel at the overwrite prompt and is never reset, so
        ' all later duplicates in the same run are overwritten without asking.
        Dim bResponse As Boolean = False
        ' iCount is the shared record counter used in the status text, the progress bar and the
        ' duplicate log. It starts at 0, so the first record is reported as record 0.
        mdlGproc.iCount = 0

        Dim bMissClientAdded As Boolean = False
        Dim bMissEmployeeAdded As Boolean = False

        Dim cmdbProject As OleDbCommandBuilder
        Dim sProjProjectID As String
        Dim sProjParentProjectID As String
        Dim sProjProjectCode As String
        Dim sProjProjectPhase As String

        'Setup the ADO objects
        Try
            With myAcCmd
                .Connection = cnGlobal
                .CommandType = CommandType.Text
            End With

            sSQL = "SELECT * FROM Project"
            ' The adapter reads the complete Project table, so the existence test in the loop is
            ' an in-memory Select rather than a query per record.
            OleDbDataAdapter_Proj = New OleDbDataAdapter(sSQL, cnGlobal)

            ' The command builder lets the adapter generate insert and update commands for changes
            ' made to dsProject through it.
            cmdbProject = New OleDbCommandBuilder(OleDbDataAdapter_Proj)

            '   Fill the data set with Project records
            dsProject.Clear()
            ' dsProject is cleared first so that rows left from an earlier run cannot be mistaken
            ' for existing projects.
            OleDbDataAdapter_Proj.Fill(dsProject, "Project")

            Dim x As Integer
            Dim Increment As Integer


            ' Each record occupies offsets 0 to 58 from x, which is why the highest field read is
            ' x + 58. With 118 slots, x takes 0 and 59, and the second record's term sits at 59 +
            ' 39 = 98. A trailing partial record would index past the end of the array, and the
            ' resulting exception ends the run through the Catch below.
            Increment = CInt("59") '59

            For x = 0 To UBound(MyDataArrayClient) Step Increment
                ' A blank ProjectID slot skips the whole record before any query runs, and without
                ' advancing iCount or the progress bar, because Continue For bypasses NextRecord.
                If MyDataArrayClient(x) = "" Then
                    Continue For
                End If

                ''------------------------------------------------------------
                ''Check for Terms that are missing from the Terms Table
                ''------------------------------------------------------------
                bMissingTerm = False
                myAcCmd.CommandText = "SELECT COUNT(*) FROM TermsTable WHERE Name=?;"
                myAcCmd.Parameters.Clear()
                myAcCmd.Parameters.AddWithValue("@Name", MyDataArrayClient(x + 39).Trim)
                ' A term counts as missing only when it is non-blank and no TermsTable row has
                ' that Name, so a blank term never triggers the term options. ExecuteScalar
                ' returns an Object, and the comparison with 0 works late-bound under Option
                ' Strict Off.
                If myAcCmd.ExecuteScalar() = 0 And MyDataArrayClient(x + 39).Trim.Length > 0 Then
                    bMissingTerm = True
                End If

                ''------------------------------------------------------------
                ''Check for Currencies that are missing from the Currency Table
                ''------------------------------------------------------------
                bMissingCurrency = False
                myAcCmd.CommandText = "SELECT COUNT(*) FROM CurrencyMultiplier WHERE Country=?;"
                myAcCmd.Parameters.Clear()
                myAcCmd.Parameters.AddWithValue("@Country", MyDataArrayClient(x + 40).Trim)
                ' Same rule for the currency at offset 40, matched against the Country column. A
                ' blank currency is never treated as missing.
                If myAcCmd.ExecuteScalar() = 0 And MyDataArrayClient(x + 40).Trim.Length > 0 Then
                    bMissingCurrency = True
                End If

                ' Offsets 10 and 11 are the same fields the UPDATE writes to ClientID and
                ' EmployeeID. Their cleaned values are what the missing-client and
                ' missing-employee prompts show and what is passed to fp_AddMissingEmpProjCli.
                sProjProjectID = mdlGproc.gf_CleanString(MyDataArrayClient(x))
                sProjParentProjectID = mdlGproc.gf_CleanString(MyDataArrayClient(x + 10))
                sProjProjectCode = mdlGproc.gf_CleanString(MyDataArrayClient(x + 11))

                ''------------------------------------------------------------
                ''Report record being processed
                ''------------------------------------------------------------
                objProg.UltraLabel1.Text = "Reading [" & gs_Project_CusLabels(0) & "] Record " & iCount & " of " & PTotal_Records

                HasClient = False
                myAcCmd.CommandText = "SELECT COUNT(*) FROM Client WHERE ClientID=?;"
                myAcCmd.Parameters.Clear()
                myAcCmd.Parameters.AddWithValue("@ClientID", MyDataArrayClient(x + 10).Trim)
                ' The flag becomes True when the count is zero, so HasClient = True means no
                ' Client row matched the ID at offset 10. A blank ID is also flagged unless a
                ' Client row has an empty ID.
                If myAcCmd.ExecuteScalar = 0 Then
                    HasClient = True
                End If

                HasEmployee = False
                myAcCmd.CommandText = "SELECT COUNT(*) FROM Employee WHERE EmployeeID=?;"
                myAcCmd.Parameters.Clear()
                myAcCmd.Parameters.AddWithValue("@EmployeeID", MyDataArrayClient(x + 11).Trim)
                ' Likewise, HasEmployee = True means no Employee row matched the ID at offset 11.
                If myAcCmd.ExecuteScalar = 0 Then
                    HasEmployee = True
                End If

                ''   see if record already exists
                dRowProject = dsProject.Tables("Project").Select("ProjectID='" & Trim(sProjProjectID).Replace("'", "''") & "'")
                ' 0 stands for "no decision". Only MsgBoxResult.Yes (6) lets a record go on to the
                ' update, so any other value leaves the existing row untouched.
                iAnswer = 0

                ' A match means the project already exists and the duplicate options apply. No
                ' match takes the insert path in the Else branch.
                If dRowProject.Length > 0 Then

                    If OptProjectNO.Checked Then
                        ' The log text is trimmed so it begins at the first "Dupe" entry. InStr is
                        ' 1-based and returns 0 when the word is absent, so subtracting 1 gives a
                        ' 0-based Substring start, and the -1 case is clamped to 0. Example:
                        ' "Start" + CRLF + "Dupe..." finds "Dupe" at position 8, so Cnt = 7 and
                        ' Substring(7) drops "Start" and its line break.
                        Cnt = 0
                        If iCount > 1 Then
                            Cnt = InStr(txtPreview.Text, "Dupe")
                            Cnt = Cnt - 1
                            If Cnt < 0 Then Cnt = 0
                        End If

                        ' Each ignored duplicate appends one line naming the counter value at
                        ' which it was found. The record then falls through to NextRecord
                        ' unchanged.
                        txtPreview.Text = txtPreview.Text.Substring(Cnt) & vbCrLf & "Dupe " & gs_Project_CusLabels(0) & " Found at " & iCount & "  --  Ignored!"
                    Else
                        If OptProjectO.Checked Then
                            ' 6 is MsgBoxResult.Yes, so the overwrite-always option goes straight
                            ' into the update block without a prompt.
                            iAnswer = 6
                        End If

                        If OptProjectABO.Checked Then
                            If Not bResponse Then

                                ' The style values add up as OkCancel (1) + AbortRetryIgnore (2) =
                                ' 3, the Yes/No/Cancel button set, and Critical (16) + Question
                                ' (32) = 48, the exclamation icon. The reply is therefore Yes, No
                                ' or Cancel.
                                iAnswer = MsgBox(" Do you want to Overwrite " & gs_Project_CusLabels(0) & " with " & gs_Project_CusLabels(0) & "ID = " & sProjProjectID.Trim & " in the " & gs_Project_CusLabels(0) & " Table" & vbNewLine & vbNewLine & " NOTE :- Press Cancel to continue without Confirmation.", MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical + MsgBoxStyle.Question, gs_Project_CusLabels(0) & " Overwriting confirmation ...")

                                ' Cancel is turned into Yes for this record and, through
                                ' bResponse, for every later duplicate. No leaves the existing row
                                ' as it is.
                                If iAnswer = MsgBoxResult.Cancel Then
                                    bResponse = True
                                    iAnswer = MsgBoxResult.Yes
                                End If
                            Else
                                iAnswer = MsgBoxResult.Yes
                            End If

                        End If

                        ''   overwrite/update?
                        If iAnswer = MsgBoxResult.Yes Then
                            ' The checks run in a fixed order: client, employee, FS IDs, term,
                            ' then currency. Each missing item is handled before the UPDATE that
                            ' refers to it is built, and a refusal at the client or employee stage
                            ' abandons the record through NextRecord.
                            iAnswer = 0

                            If HasClient Then
                                ' Client options: OptMCNC skips the record, OptMCC adds the client
                                ' without asking, and OptMCABC asks. If none of them is checked,
                                ' iAnswer stays 0 and the record is skipped.
                                If OptMCNC.Checked Then
                                    GoTo NextRecord
                                Else
                                    If OptMCC.Checked Then
                                        iAnswer = MsgBoxResult.Yes
                                    End If
                                    If OptMCABC.Checked Then
                                        sMsg = "The " & gs_Project_CusLabels(0) & " " & sProjProjectID & " being copied has an associated  " & gs_Client_CusLabels(0) & " " & sProjParentProjectID.Trim & vbNewLine & "that does not exist in your " & gs_Client_CusLabels(0) & " records." & vbNewLine & vbNewLine & "Would you like to add this " & gs_Client_CusLabels(0) & "?"
                                        iAnswer = MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, " Creating " & gs_Client_CusLabels(0) & "ID ...")
                                    End If

                                    If iAnswer = MsgBoxResult.Yes Then
                                        'Should the record be added?
                                        If MyDataArrayClient(x).Trim <> "" Then
                                            ' The value at offset 10 goes in the second argument
                                            ' position. The later UPDATE writes that same value
                                            ' into ClientID.
                                            Call fp_AddMissingEmpProjCli("", sProjParentProjectID, "", "", "")
                                        Else
                                            GoTo NextRecord
                                        End If
                                    Else
                                        GoTo NextRecord
                                    End If
                                End If
                            End If

                            iAnswer = 0
                            ' Same three-way choice for the employee, using the OptME options. The
                            ' value at offset 11 is passed in the third argument position.
                            If HasEmployee Then
                                If OptMENC.Checked Then
                                    GoTo NextRecord
                                Else
                                    If OptMEC.Checked Then
                                        iAnswer = MsgBoxResult.Yes
                                    End If
                                    If OptMEABC.Checked Then
                                        sMsg = "The " & gs_Project_CusLabels(0) & " " & sProjProjectID & " being copied has an associated " & gs_Employee_CusLabels(0) & " " & sProjProjectCode.Trim & vbNewLine & "who does not exist in your " & gs_Employee_CusLabels(0) & " records." & vbNewLine & vbNewLine & "Would you like to add this " & gs_Employee_CusLabels(0) & "?"

                                        iAnswer = MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, " Creating " & gs_Employee_CusLabels(0) & "ID ...")
                                    End If

                                    If iAnswer = MsgBoxResult.Yes Then
                                        ''   should the record be added or modified
                                        If MyDataArrayClient(x).Trim <> "" Then
                                            Call fp_AddMissingEmpProjCli("", "", sProjProjectCode, "", "")
                                        Else
                                            GoTo NextRecord
                                        End If
                                    Else
                                        GoTo NextRecord
                                    End If
                                End If
                            End If

                            '' Add these missing ID's to the system
                            ''FS_ID
                            If MyDataArrayClient(x + 31).Trim <> "" Then
                                ' The FS IDs at offsets 31 and 33 are registered before the UPDATE
                                ' writes FSID and FSExpID, so the new row's references are already
                                ' present.
                                sProjProjectPhase = mdlGproc.gf_CleanString(MyDataArrayClient(x + 31))
                                gp_AddMissingSFS(sProjProjectPhase)
                            End If

                            ''FS_EXP_ID
                            If MyDataArrayClient(x + 33).Trim <> "" Then
                                sProjProjectPhase = mdlGproc.gf_CleanString(MyDataArrayClient(x + 33))
                                gp_AddMissingEFS(sProjProjectPhase)
                            End If

                            ''BUDGET_ID
                            If MyDataArrayClient(x + 34).Trim <> "" Then
                            End If

                            iAnswer = 0
                            ''   verify that terms exist before inserting record
                            If bMissingTerm Then
                                ' With the do-not-copy option, the unknown term is left as it is.
                                ' The TermID lookup further down then finds no row, and TermID
                                ' keeps its stored value.
                                If OptTermDNCT.Checked Then
                                    ''Don't add terms automatically
                                Else
                                    If OptTermCTI.Checked Then
                                        iAnswer = MsgBoxResult.Yes
                                    End If

                                    If OptTermABC.Checked Then
                                        sMsg = "The " & gs_Project_CusLabels(0) & " " & sProjProjectID.Trim & " being copied has an associated Term" & vbNewLine & "that does not exist in your " & gs_Project_CusLabels(0) & " records." & vbNewLine & vbNewLine & "Would you like to add this Term ?"
                                        iAnswer = MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, " Creating Term ...")
                                    End If

                                    If iAnswer = MsgBoxResult.Yes Then
                                        Call fp_AddMissingTerm(MyDataArrayClient(x + 39).Trim)
                                    End If
                                End If
                            End If

                            ''------------------------------------------------------------
                            ''verify that currency exists before inserting record
                            ''------------------------------------------------------------
                            iAnswer = 0
                            ' Currency follows the same pattern as terms. If nothing is added,
                            ' CurrencyID is written only when g_dsTC's CURRENCY table already
                            ' holds the country.
                            If bMissingCurrency Then
                                If OptCurrencyDNCC.Checked Then
                                    ''do nothing
                                Else
                                    If OptCurrencyCCI.Checked Then
                                        iAnswer = MsgBoxResult.Yes
                                    End If

                                    If OptCurrencyABC.Checked Then
                                        sMsg = "The " & gs_Project_CusLabels(0) & " " & sProjProjectID.Trim & " being copied has an associated Currency" & vbNewLine & "that does not exist in your " & gs_Project_CusLabels(0) & " records." & vbNewLine & vbNewLine & "Would you like to add this Currency ?"
                                        iAnswer = MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, " Creating Currency ...")
                                    End If

                                    If iAnswer = MsgBoxResult.Yes Then
                                        Call fp_AddMissingCurrency(MyDataArrayClient(x + 40).Trim)
                                    End If
                                End If
                            End If

                            ''------------------------------------------------------------
                            ''Build SQL update statement to modify record
                            ''------------------------------------------------------------
                            myAcCmd = New OleDbCommand
                            ' A fresh command replaces the lookup command, so the parameter list
                            ' starts empty. Every "?" appended below must be followed by its
                            ' AddWithValue in the same order, because OleDb matches them by
                            ' position.
                            With myAcCmd
                                .Connection = cnGlobal
                                .CommandType = CommandType.Text
                            End With

                            sSQL = "UPDATE Project SET "
                            ' Offsets 1 to 13 are always written, so a blank field overwrites the
                            ' stored value with an empty string. Quotes and commas are removed
                            ' rather than escaped, so "O'Brien, Ltd" is stored as "OBrien Ltd".
                            sSQL &= "ParentProjectID='" & MyDataArrayClient(x + 1).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL &= ", ProjectCode='" & MyDataArrayClient(x + 2).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL &= ", ProjectPhase='" & MyDataArrayClient(x + 3).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL &= ", ProjectName='" & MyDataArrayClient(x + 4).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL &= ", ProjectStreet='" & MyDataArrayClient(x + 5).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL &= ", ProjectStreet2='" & MyDataArrayClient(x + 6).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL &= ", ProjectCity='" & MyDataArrayClient(x + 7).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL &= ", ProjectState='" & MyDataArrayClient(x + 8).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL &= ", ProjectZip='" & MyDataArrayClient(x + 9).Trim.Replace("'", "").Replace(",", "") & "'"


                            sSQL &= ", ClientID='" & MyDataArrayClient(x + 10).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL &= ", EmployeeID='" & MyDataArrayClient(x + 11).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL &= ", ProjectStatus='" & MyDataArrayClient(x + 12).Trim.Replace("'", "").Replace(",", "") & "'"
                            sSQL &= ", ProjectConType='" & MyDataArrayClient(x + 13).Trim.Replace("'", "").Replace(",", "") & "'"

                            ' From here on, most fields are added only when non-blank, so a blank
                            ' field keeps the value already in the row. Numeric and flag fields go
                            ' through fp_FieldValue as positional parameters.
                            If (MyDataArrayClient(x + 14).Trim + "") <> "" Then
                                sSQL &= ", ProjectConAmt=?"
                                myAcCmd.Parameters.AddWithValue("@ProjectConAmt", fp_FieldValue(MyDataArrayClient(x + 14)))
                            End If

                            If (MyDataArrayClient(x + 15).Trim + "") <> "" Then
                                ' The start date is sent as a quoted literal with quotes doubled
                                ' instead of stripped, and untrimmed, leaving the database to
                                ' parse the text.
                                sSQL &= ", ProjectStartDate='" & MyDataArrayClient(x + 15).Replace("'", "''") & "'"
                            End If

                            If (MyDataArrayClient(x + 16).Trim + "") <> "" Then
                                sSQL &= ", ProjectIRateDays=?"
                                myAcCmd.Parameters.AddWithValue("@ProjectIRateDays", fp_FieldValue(MyDataArrayClient(x + 16)))
                            End If

                            If (MyDataArrayClient(x + 17).Trim + "") <> "" Then
                                sSQL &= ", MainServiceTax=?"
                                myAcCmd.Parameters.AddWithValue("@MainServiceTax", fp_FieldValue(MyDataArrayClient(x + 17)))
                            End If

                            If (MyDataArrayClient(x + 18).Trim + "") <> "" Then
                                sSQL &= ", MainExpenseTax=?"
                                myAcCmd.Parameters.AddWithValue("@MainExpenseTax", fp_FieldValue(MyDataArrayClient(x + 18)))
                            End If

                            If (MyDataArrayClient(x + 19).Trim + "") <> "" Then
                                sSQL &= ", Joint_Invoice=?"
                                myAcCmd.Parameters.AddWithValue("@Joint_Invoice", fp_FieldValue(MyDataArrayClient(x + 19)))
                            End If

                            If (MyDataArrayClient(x + 20).Trim + "") <> "" Then
                                sSQL &= ", Email_Invoice=?"
                                myAcCmd.Parameters.AddWithValue("@Email_Invoice", fp_FieldValue(MyDataArrayClient(x + 20)))
                            End If

                            If (MyDataArrayClient(x + 21).Trim + "") <> "" Then
                                sSQL &= ", ACRateSwitch=?"
                                myAcCmd.Parameters.AddWithValue("@ACRateSwitch", fp_FieldValue(MyDataArrayClient(x + 21)))
                            End If

                            If (MyDataArrayClient(x + 22).Trim + "") <> "" Then
                                sSQL &= ", Use_ACfromBudgetOnly=?"
                                myAcCmd.Parameters.AddWithValue("@Use_ACfromBudgetOnly", fp_FieldValue(MyDataArrayClient(x + 22)))
                            End If

                            If (MyDataArrayClient(x + 23).Trim + "") <> "" Then
                                sSQL &= ", Use_ECfromBudgetOnly=?"
                                myAcCmd.Parameters.AddWithValue("@Use_ECfromBudgetOnly", fp_FieldValue(MyDataArrayClient(x + 23)))
                            End If

                            If (MyDataArrayClient(x + 24).Trim + "") <> "" Then
                                sSQL &= ", Use_EmpfromBudgetOnly=?"
                                myAcCmd.Parameters.AddWithValue("@Use_EmpfromBudgetOnly", fp_FieldValue(MyDataArrayClient(x + 24)))
                            End If

                            If (MyDataArrayClient(x + 25).Trim + "") <> "" Then
                                sSQL &= ", SkipTEEVal=?"
                                myAcCmd.Parameters.AddWithValue("@SkipTEEVal", fp_FieldValue(MyDataArrayClient(x + 25)))
                            End If

                            If (MyDataArrayClient(x + 26).Trim + "") <> "" Then
                                sSQL &= ", SkipELEval=?"
                                myAcCmd.Parameters.AddWithValue("@SkipELEval", fp_FieldValue(MyDataArrayClient(x + 26)))
                            End If

                            If (MyDataArrayClient(x + 27).Trim + "") <> "" Then
                                sSQL &= ", PreventTEEL=?"
                                myAcCmd.Parameters.AddWithValue("@PreventTEEL", fp_FieldValue(MyDataArrayClient(x + 27)))
                            End If

                            If (MyDataArrayClient(x + 28).Trim + "") <> "" Then
                                sSQL &= ", StopatLimit=?"
                                myAcCmd.Parameters.AddWithValue("@StopatLimit", fp_FieldValue(MyDataArrayClient(x + 28)))
                            End If

                            If (MyDataArrayClient(x + 29).Trim + "") <> "" Then
                                sSQL &= ", ProjectRecurrExpFlag=?"
                                myAcCmd.Parameters.AddWithValue("@ProjectRecurrExpFlag", fp_FieldValue(MyDataArrayClient(x + 29)))
                            End If

                            If (MyDataArrayClient(x + 30).Trim + "") <> "" Then
                                sSQL &= ", ProjectIsPhase=?"
                                myAcCmd.Parameters.AddWithValue("@ProjectIsPhase", fp_FieldValue(MyDataArrayClient(x + 30)))
                            End If

                            If (MyDataArrayClient(x + 31).Trim + "") <> "" Then
                                ' FSID doubles any quotes rather than removing them and is not
                                ' trimmed, unlike the neighbouring text fields.
                                sSQL &= ", FSID='" & MyDataArrayClient(x + 31).Replace("'", "''") & "'"
                            End If

                            ' QBLinkID has no blank test, so an empty field always clears the
                            ' stored link.
                            sSQL &= ", QBLinkID='" & MyDataArrayClient(x + 32).Trim.Replace("'", "").Replace(",", "") & "'"

                            ''------------------------------------------------------------
                            ''Must exist, so enter value into SQL.
                            ''------------------------------------------------------------
                            If (MyDataArrayClient(x + 33).Trim + "") <> "" Then
                                sSQL &= ", FSExpID='" & MyDataArrayClient(x + 33).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If (MyDataArrayClient(x + 34).Trim + "") <> "" Then
                                ' BudgetID is written as given, with quotes doubled. No check or
                                ' lookup is made against any budget table.
                                sSQL &= ", BudgetID='" & MyDataArrayClient(x + 34).Replace("'", "''") & "'"
                            End If

                            If (MyDataArrayClient(x + 35).Trim + "") <> "" Then
                                sSQL &= ", AutoApproveTE=?"
                                myAcCmd.Parameters.AddWithValue("@AutoApproveTE", fp_FieldValue(MyDataArrayClient(x + 35)))
                            End If

                            If (MyDataArrayClient(x + 36).Trim + "") <> "" Then
                                sSQL &= ", AutoApproveEL=? "
                                myAcCmd.Parameters.AddWithValue("@AutoApproveEL", fp_FieldValue(MyDataArrayClient(x + 36)))
                            End If

                            If (MyDataArrayClient(x + 37).Trim + "") <> "" Then
                                sSQL &= ", SendInvToContact=? "
                                myAcCmd.Parameters.AddWithValue("@SendInvToContact", fp_FieldValue(MyDataArrayClient(x + 37)))
                            End If


                            If (MyDataArrayClient(x + 38).Trim + "") <> "" Then
                                sSQL &= ", PercentComplete=? "
                                myAcCmd.Parameters.AddWithValue("@PercentComplete", fp_FieldValue(MyDataArrayClient(x + 38)))
                            End If

                            ''------------------------------------------------------------
                            dRows = g_dsTC.Tables("TERMS").Select("Name='" & MyDataArrayClient(x + 39).Trim.Replace("'", "''") & "'")
                            If dRows.Length > 0 Then
                                ' TermID is set only when g_dsTC holds a TERMS row with this name
                                ' (fp_AddMissingTerm adds one for a term it creates). Otherwise the
                                ' column keeps its current value.
                                sSQL &= ", TermID='" & dRows(0).Item("TermID").ToString & "' "
                            End If

                            ' CurrencyID is resolved from the Country name in g_dsTC's CURRENCY
                            ' table. If nothing matches, the column is left out and keeps its
                            ' current value.
                            dRows = g_dsTC.Tables("CURRENCY").Select("Country='" & MyDataArrayClient(x + 40).Trim.Replace("'", "''") & "'")
                            If dRows.Length > 0 Then
                                sSQL &= ", CurrencyID='" & dRows(0).Item("CurrencyID").ToString & "' "
                            End If

                            If (MyDataArrayClient(x + 41).Trim + "") <> "" Then
                                sSQL &= ", ProjectMemo='" & MyDataArrayClient(x + 41).Replace("'", "''") & "' "
                            End If

                            If (MyDataArrayClient(x + 42).Trim + "") <> "" Then
                                sSQL &= ", ContractLaborAmount=?"
                                myAcCmd.Parameters.AddWithValue("@ContractLaborAmount", fp_FieldValue(MyDataArrayClient(x + 42)))
                            End If

                            If (MyDataArrayClient(x + 43).Trim + "") <> "" Then
                                sSQL &= ", ContractExpAmount=?"
                                myAcCmd.Parameters.AddWithValue("@ContractExpAmount", fp_FieldValue(MyDataArrayClient(x + 43)))
                            End If

                            If (MyDataArrayClient(x + 44).Trim + "") <> "" Then
                                sSQL &= ", ProjectCountry='" & MyDataArrayClient(x + 44).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If (MyDataArrayClient(x + 45).Trim + "") <> "" Then
                                sSQL &= ", FSID2='" & MyDataArrayClient(x + 45).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If (MyDataArrayClient(x + 46).Trim + "") <> "" Then
                                sSQL &= ", ProjectConSettlementPercent=?"
                                myAcCmd.Parameters.AddWithValue("@ProjectConSettlementPercent", fp_FieldValue(MyDataArrayClient(x + 46)))
                            End If

                            If (MyDataArrayClient(x + 47).Trim + "") <> "" Then
                                sSQL &= ", ProjectOther1='" & MyDataArrayClient(x + 47).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If (MyDataArrayClient(x + 48).Trim + "") <> "" Then
                                sSQL &= ", ProjectOther2='" & MyDataArrayClient(x + 48).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If (MyDataArrayClient(x + 49).Trim + "") <> "" Then
                                sSQL &= ", ProjectOther3='" & MyDataArrayClient(x + 49).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If (MyDataArrayClient(x + 50).Trim + "") <> "" Then
                                sSQL &= ", ProjectOther4='" & MyDataArrayClient(x + 50).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If (MyDataArrayClient(x + 51).Trim + "") <> "" Then
                                sSQL &= ", ProjectOther5='" & MyDataArrayClient(x + 51).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If (MyDataArrayClient(x + 52).Trim + "") <> "" Then
                                sSQL &= ", ProjectPONum='" & MyDataArrayClient(x + 52).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If (MyDataArrayClient(x + 53).Trim + "") <> "" Then
                                sSQL &= ", DueDate='" & MyDataArrayClient(x + 53).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If (MyDataArrayClient(x + 54).Trim + "") <> "" Then
                                ' For the billing frequency, commas are removed and quotes are
                                ' doubled, so an apostrophe survives here, unlike the other text
                                ' fields.
                                sSQL &= ", ProjectBillSchedFreq='" & MyDataArrayClient(x + 54).Trim.Replace(",", "").Replace("'", "''") & "'"
                            End If

                            If (MyDataArrayClient(x + 55).Trim + "") <> "" Then
                                sSQL &= ", ProjectBillSchedRecurrAmt=?"
                                myAcCmd.Parameters.AddWithValue("@ProjectBillSchedRecurrAmt", fp_FieldValue(MyDataArrayClient(x + 55)))
                            End If

                            If (MyDataArrayClient(x + 56).Trim + "") <> "" Then
                                sSQL &= ", DelayFSTriggerType='" & MyDataArrayClient(x + 56).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If (MyDataArrayClient(x + 57).Trim + "") <> "" Then
                                sSQL &= ", DelayFSTriggerValue='" & MyDataArrayClient(x + 57).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            If (MyDataArrayClient(x + 58).Trim + "") <> "" Then
                                sSQL &= ", MessageOnInvoice='" & MyDataArrayClient(x + 58).Trim.Replace("'", "").Replace(",", "") & "'"
                            End If

                            ' The WHERE clause uses the cleaned ProjectID, the same value that
                            ' matched a row in dsProject, with quotes doubled for the literal.
                            sSQL &= " WHERE ProjectID='" & sProjProjectID.Trim.Replace("'", "''") & "';"

                            myAcCmd.CommandText = sSQL
                            ' The update runs directly on cnGlobal and does not pass through
                            ' dsProject or its adapter, so the in-memory copy of this row keeps
                            ' its old values.
                            myAcCmd.ExecuteNonQuery()

                            dRowProject = Nothing
                        End If
                    End If

                Else
                    ' New project: the same client, employee, FS, term and currency handling as
                    ' the update path, but with no overwrite prompt. Skipping at the client or
                    ' employee stage means the project is not inserted at all.
                    iAnswer = 0

                    If HasClient Then
                        If OptMCNC.Checked Then
                            GoTo NextRecord
                        Else
                            If OptMCC.Checked Then
                                iAnswer = MsgBoxResult.Yes
                            End If
                            If OptMCABC.Checked Then
                                sMsg = "The " & gs_Project_CusLabels(0) & " " & sProjProjectID & " being copied has an associated " & gs_Client_CusLabels(0) & " " & sProjParentProjectID.Trim & vbNewLine & "that does not exist in your " & gs_Client_CusLabels(0) & " records." & vbNewLine & vbNewLine & "Would you like to add this " & gs_Client_CusLabels(0) & "?"
                                iAnswer = MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, " Creating " & gs_Client_CusLabels(0) & "ID ...")
                            End If

                            If iAnswer = MsgBoxResult.Yes Then
                                ''   should the record be added
                                If MyDataArrayClient(x).Trim <> "" Then
                                    Call fp_AddMissingEmpProjCli("", sProjParentProjectID, "", "", "")
                                Else
                                    GoTo NextRecord
                                End If
                            Else
                                GoTo NextRecord
                            End If
                        End If
                    End If

                    iAnswer = 0
                    If HasEmployee Then
                        ' The employee choice is read fresh for every record, so each new project
                        ' prompts again when the ask option is checked.
                        If OptMENC.Checked Then
                            GoTo NextRecord
                        Else
                            If OptMEC.Checked Then
                                iAnswer = MsgBoxResult.Yes
                            End If
                            If OptMEABC.Checked Then
                                sMsg = "The project " & sProjProjectID & " being copied has an associated " & gs_Employee_CusLabels(0) & " " & sProjProjectCode.Trim & vbNewLine & "who does not exist in your " & gs_Employee_CusLabels(0) & " records." & vbNewLine & vbNewLine & "Would you like to add this " & gs_Employee_CusLabels(0) & "?"

                                iAnswer = MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, " Creating " & gs_Employee_CusLabels(0) & "ID ...")
                            End If

                            If iAnswer = MsgBoxResult.Yes Then
                                ''   should the record be added
                                If MyDataArrayClient(x).Trim <> "" Then
                                    Call fp_AddMissingEmpProjCli("", "", sProjProjectCode, "", "")

                                Else
                                    GoTo NextRecord
                                End If
                            Else
                                GoTo NextRecord
                            End If
                        End If
                    End If

                    '' Add these missing ID's to the system
                    ''FS_ID
                    If MyDataArrayClient(x + 31).Trim <> "" Then
                        sProjProjectPhase = mdlGproc.gf_CleanString(MyDataArrayClient(x + 31))
                        gp_AddMissingSFS(sProjProjectPhase)
                    End If

                    ''FS_EXP_ID
                    If MyDataArrayClient(x + 33).Trim <> "" Then
                        sProjProjectPhase = mdlGproc.gf_CleanString(MyDataArrayClient(x + 33))
                        gp_AddMissingEFS(sProjProjectPhase)
                    End If

                    ''BUDGET_ID
                    If MyDataArrayClient(x + 34).Trim <> "" Then
                    End If

                    ''------------------------------------------------------------
                    ''verify that terms exist before inserting record
                    ''------------------------------------------------------------
                    iAnswer = 0
                    ' Terms for new projects are handled as for updates. Any term added here is in
                    ' place before gf_AddOrModifyProject receives the record.
                    If bMissingTerm Then
                        If OptTermDNCT.Checked Then
                            ''Don't add terms automatically
                        Else
                            If OptTermCTI.Checked Then
                                iAnswer = MsgBoxResult.Yes
                            End If

                            If OptTermABC.Checked Then
                                sMsg = "The " & gs_Project_CusLabels(0) & " " & sProjProjectID.Trim & " being copied has an associated Term" & vbNewLine & "that does not exist in your " & gs_Project_CusLabels(0) & " records." & vbNewLine & vbNewLine & "Would you like to add this Term ?"
                                iAnswer = MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, " Creating Term ...")
                            End If

                            If iAnswer = MsgBoxResult.Yes Then
                                Call fp_AddMissingTerm(MyDataArrayClient(x + 39).Trim)
                            End If
                        End If
                    End If

                    ''------------------------------------------------------------
                    ''verify that currency exists before inserting record
                    ''------------------------------------------------------------
                    iAnswer = 0
                    If bMissingCurrency Then
                        If OptCurrencyDNCC.Checked Then
                            ''do nothing
                        Else
                            If OptCurrencyCCI.Checked Then
                                iAnswer = MsgBoxResult.Yes
                            End If

                            If OptCurrencyABC.Checked Then
                                sMsg = "The " & gs_Project_CusLabels(0) & " " & sProjProjectID.Trim & " being copied has an associated Currency" & vbNewLine & "that does not exist in your " & gs_Project_CusLabels(0) & " records." & vbNewLine & vbNewLine & "Would you like to add this Currency ?"
                                iAnswer = MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, " Creating Currency ...")
                            End If

                            If iAnswer = MsgBoxResult.Yes Then
                                Call fp_AddMissingCurrency(MyDataArrayClient(x + 40).Trim)
                            End If
                        End If
                    End If

                    ''   new record, insert
                    Call mdlGproc.gf_AddOrModifyProject("ADD", dsProject, OleDbDataAdapter_Proj, MyDataArrayClient, sProjProjectID, x)
                    ' gf_AddOrModifyProject receives the whole array together with x, so it reads
                    ' this record's fields from the same 59-slot block used above.
                    dRowProject = Nothing

                End If

' Every skip jumps here, so rejected records, unanswered prompts and ignored duplicates still
' advance the counter and the progress bar.
NextRecord:
                dRowProject = Nothing
                objProg.Refresh()

                ''   status report
                objProg.UltraLabel1.Text = "Reading [" & gs_Project_CusLabels(0) & "] Record " & iCount & " of " & PTotal_Records
                ' The bar is set to the counter before it is incremented, so after the first
                ' record it reads 0.
                objProg.UltraProgressBar1.Value = iCount
                iCount += 1
                ' DoEvents lets the progress form repaint during the loop and keeps the window
                ' responsive. Option buttons are read again for each record, so a change made
                ' while the loop runs applies to the records that follow.
                System.Windows.Forms.Application.DoEvents()

            Next x

            ' Set only when the loop completes. An exception jumps past it to the Catch.
            fb_ReceiveProject = True

        Catch excep As Exception
            ' Any exception ends the whole run without a message, and the caller sees only
            ' fb_ReceiveProject = False. RejectChanges rolls back only rows held in dsProject.
            ' UPDATE statements already executed with ExecuteNonQuery stay in the database.
            fb_ReceiveProject = False
            If dsProject.HasChanges(DataRowState.Modified) Or dsProject.HasChanges(DataRowState.Added) Then
                dsProject.Tables("Project").RejectChanges()
            End If
        Finally
            ' The Finally block runs after both success and failure, so the label reads "Done!"
            ' even when the run stopped early.
            myAcCmd.Dispose()
            myAcCmd = Nothing
            cmdbProject.Dispose()
            OleDbDataAdapter_Proj.Dispose()
            OleDbDataAdapter_Proj = Nothing
            ''Clear the programs contents for the next round
            objProg.UltraLabel1.Text = "Done!"
            Application.DoEvents()
        End Try


    End Sub

    ''' <summary>
    ''' Converts one text field into a typed parameter value: Boolean first, then Double, otherwise
    ''' the trimmed text itself. For example, " True " gives True, "12.5" gives 12.5, "1e3" gives
    ''' 1000 and "Yes" stays "Yes". "0" and "1" become Doubles, because Boolean.TryParse accepts
    ''' only the words True and False, in any case.
    ''' </summary>
    Private Function fp_FieldValue(ByVal sValue As String) As Object
        Dim bValue As Boolean
        Dim dValue As Double
        sValue = sValue.Trim
        If Boolean.TryParse(sValue, bValue) Then Return bValue
        ' The invariant culture makes "." the decimal separator regardless of system settings.
        ' NumberStyles.Float does not allow thousands separators, so "1,234" fails here and comes
        ' back as a string.
        If Double.TryParse(sValue, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, dValue) Then Return dValue
        Return sValue
    End Function

End Class
