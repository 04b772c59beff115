' Copies one record from a flat array of strings into a DataRow and saves it through an
' OleDbDataAdapter, for the Project, BudgetA, BudgetE and Fsd tables. Each function follows the
' same path. On "ADD" it creates a detached row with NewRow; otherwise it finds the existing row
' by key with Select. It then fills the columns between BeginEdit and EndEdit, adds a new row to
' its table, and calls Update so the adapter writes the change. The caller supplies the DataSet,
' an adapter whose commands fit that table, and pliIndex, the start of the record in the array,
' where each column sits at a fixed offset from it. No errors are caught, so a bad value or a
' missing row reaches the caller as an exception.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Module mdlGproc

    ''' <summary>
    ''' Reads 59 slots, pliIndex through pliIndex + 58, so the array must be at least that long. For
    ''' example, with pliIndex = 100, ProjectID is element 100, ClientID is 110 and MessageOnInvoice
    ''' is 158. Every element read must be non-Nothing, because .Trim runs before the &amp; ""
    ''' concatenation. The function returns "SUCCESS" only when every step completes; any failure
    ''' leaves as an exception.
    ''' </summary>
    Public Function gf_AddOrModifyProject(ByVal pOperation As String, ByRef pdsProject As DataSet, ByRef pdaProject As OleDbDataAdapter, ByRef MyDataArrayClient() As String, ByVal plsProjectID As String, ByVal pliIndex As Integer) As String
        Dim ldrProject As DataRow
        Dim lCExpense As DataRow()
        Dim llFindRow() As DataRow

        ' pOperation is compared case-insensitively. Any value other than "ADD" is treated as a
        ' modify.
        If pOperation.ToUpper = "ADD" Then
            ldrProject = pdsProject.Tables("Project").NewRow
        Else
            ' On modify the row must already be loaded in the table. If the filter finds no row,
            ' reading llFindRow(0) throws IndexOutOfRangeException. The key comes from
            ' plsProjectID, not from the array.
            llFindRow = pdsProject.Tables("Project").Select("ProjectID='" & plsProjectID.Trim & "'")
            ldrProject = llFindRow(0)
        End If
        ' Edits are held as a proposed version until EndEdit, so column-change validation and
        ' events fire once for the whole record.
        ldrProject.BeginEdit()
        If pOperation.ToUpper = "ADD" Then
            ' The key is written only for a new row. On modify, the ProjectID slot in the array is
            ' ignored.
            ldrProject("ProjectID") = MyDataArrayClient(pliIndex).Trim & ""
        End If
        ' These columns are assigned unconditionally, so a blank slot stores "" and replaces any
        ' existing value on modify.
        ldrProject("ParentProjectID") = MyDataArrayClient(pliIndex + 1).Trim & ""
        ldrProject("ProjectCode") = MyDataArrayClient(pliIndex + 2).Trim & ""
        ldrProject("ProjectPhase") = MyDataArrayClient(pliIndex + 3).Trim & ""
        ldrProject("ProjectName") = MyDataArrayClient(pliIndex + 4).Trim & ""
        ldrProject("ProjectStreet") = MyDataArrayClient(pliIndex + 5).Trim & ""
        ldrProject("ProjectStreet2") = MyDataArrayClient(pliIndex + 6).Trim & ""
        ldrProject("ProjectCity") = MyDataArrayClient(pliIndex + 7).Trim & ""
        ldrProject("ProjectState") = MyDataArrayClient(pliIndex + 8).Trim & ""
        ldrProject("ProjectZip") = MyDataArrayClient(pliIndex + 9).Trim & ""
        ldrProject("ClientID") = MyDataArrayClient(pliIndex + 10).Trim & ""
        ldrProject("EmployeeID") = MyDataArrayClient(pliIndex + 11).Trim & ""
        ldrProject("ProjectStatus") = MyDataArrayClient(pliIndex + 12).Trim & ""
        ldrProject("ProjectConType") = MyDataArrayClient(pliIndex + 13).Trim & ""

        ' From here on, a blank slot is skipped. On modify the stored value is kept, and on add
        ' the column keeps its default. A blank therefore cannot clear these fields. A non-blank
        ' value is converted to the column's type by the DataColumn, which throws if the text
        ' cannot be converted.
        If MyDataArrayClient(pliIndex + 14).Trim & "" <> "" Then
            ldrProject("ProjectConAmt") = MyDataArrayClient(pliIndex + 14).Trim
        End If

        If MyDataArrayClient(pliIndex + 15).Trim & "" <> "" Then
            ldrProject("ProjectStartDate") = MyDataArrayClient(pliIndex + 15).Trim
        End If
        If MyDataArrayClient(pliIndex + 16).Trim & "" <> "" Then
            ldrProject("ProjectIRateDays") = MyDataArrayClient(pliIndex + 16).Trim
        End If
        If MyDataArrayClient(pliIndex + 17).Trim & "" <> "" Then
            ldrProject("MainServiceTax") = MyDataArrayClient(pliIndex + 17).Trim
        End If
        If MyDataArrayClient(pliIndex + 18).Trim & "" <> "" Then
            ldrProject("MainExpenseTax") = MyDataArrayClient(pliIndex + 18).Trim
        End If
        If MyDataArrayClient(pliIndex + 19).Trim & "" <> "" Then
            ldrProject("Joint_Invoice") = MyDataArrayClient(pliIndex + 19).Trim
        End If

        'Added Email_Invoice 7/10/2008
        If MyDataArrayClient(pliIndex + 20).Trim & "" <> "" Then
            ldrProject("Email_Invoice") = MyDataArrayClient(pliIndex + 20).Trim
        End If
        If MyDataArrayClient(pliIndex + 21).Trim & "" <> "" Then
            ldrProject("ACRateSwitch") = MyDataArrayClient(pliIndex + 21).Trim
        End If
        If MyDataArrayClient(pliIndex + 22).Trim & "" <> "" Then
            ldrProject("Use_ACfromBudgetOnly") = MyDataArrayClient(pliIndex + 22).Trim
        End If
        If MyDataArrayClient(pliIndex + 23).Trim & "" <> "" Then
            ldrProject("Use_ECfromBudgetOnly") = MyDataArrayClient(pliIndex + 23).Trim
        End If
        If MyDataArrayClient(pliIndex + 24).Trim & "" <> "" Then
            ldrProject("Use_EmpfromBudgetOnly") = MyDataArrayClient(pliIndex + 24).Trim
        End If
        'Added SkipTEEval 8/7/2008 WO#10235
        If MyDataArrayClient(pliIndex + 25).Trim & "" <> "" Then
            ldrProject("SkipTEEVal") = MyDataArrayClient(pliIndex + 25).Trim
        End If
        'Added SkipELEval 8/12/2008 WO#10311
        If MyDataArrayClient(pliIndex + 26).Trim & "" <> "" Then
            ldrProject("SkipELEval") = MyDataArrayClient(pliIndex + 26).Trim
        End If
        'Added PreventTEEL for WO10132 12/18/2009
        If MyDataArrayClient(pliIndex + 27).Trim & "" <> "" Then
            ldrProject("PreventTEEL") = MyDataArrayClient(pliIndex + 27).Trim
        End If
        'Added StopatLimit for WO10038 11/06/2009
        If MyDataArrayClient(pliIndex + 28).Trim & "" <> "" Then
            ldrProject("StopatLimit") = MyDataArrayClient(pliIndex + 28).Trim
        End If
        'Recurring Expenses 9/7/2010 WO#11818
        If MyDataArrayClient(pliIndex + 29).Trim & "" <> "" Then
            ldrProject("ProjectRecurrExpFlag") = MyDataArrayClient(pliIndex + 29).Trim
        End If
        'Project to Phase Flag 11/30/2011 WO#11458
        If MyDataArrayClient(pliIndex + 30).Trim & "" <> "" Then
            ldrProject("ProjectIsPhase") = MyDataArrayClient(pliIndex + 30).Trim
        End If
        'WO#12234 06/16/2011
        If MyDataArrayClient(pliIndex + 31).Trim & "" <> "" Then
            ldrProject("FSID") = MyDataArrayClient(pliIndex + 31).Trim
        End If

        'QB Class Assignment
        If MyDataArrayClient(pliIndex + 32).Trim & "" <> "" Then
            ldrProject("QBLinkID") = MyDataArrayClient(pliIndex + 32).Trim
        End If
        'Add Expense Tracking Setup WO#12317 8/22/2011
        If MyDataArrayClient(pliIndex + 33).Trim & "" <> "" Then
            ldrProject("FSExpID") = MyDataArrayClient(pliIndex + 33).Trim
        End If

        'WO#13039 Budget Management Module
        If MyDataArrayClient(pliIndex + 34).Trim & "" <> "" Then
            ldrProject("BudgetID") = MyDataArrayClient(pliIndex + 34).Trim
        End If

        'Auto Approve Main Services and Main Expense 2/12/2013 WO#13758
        If MyDataArrayClient(pliIndex + 35).Trim & "" <> "" Then
            ldrProject("AutoApproveTE") = MyDataArrayClient(pliIndex + 35).Trim
        End If
        If MyDataArrayClient(pliIndex + 36).Trim & "" <> "" Then
            ldrProject("AutoApproveEL") = MyDataArrayClient(pliIndex + 36).Trim
        End If
        If MyDataArrayClient(pliIndex + 37).Trim & "" <> "" Then
            ldrProject("SendInvToContact") = MyDataArrayClient(pliIndex + 37).Trim
        End If

        If MyDataArrayClient(pliIndex + 38).Trim & "" <> "" Then
            ldrProject("PercentComplete") = MyDataArrayClient(pliIndex + 38).Trim
        End If

        ' The term is matched by its display name in the TERMS table of g_dsTC. Apostrophes are
        ' doubled so the filter literal stays intact: O'Neil becomes 'O''Neil'. If no row matches,
        ' TermID is left unchanged.
        lCExpense = g_dsTC.Tables("TERMS").Select("Name='" & MyDataArrayClient(pliIndex + 39).Trim.Replace("'", "''") & "'")
        If lCExpense.Length > 0 Then
            ldrProject("TermID") = lCExpense(0)("TermID")
        End If
        ' The currency is matched by country name in the same way. If nothing matches, CurrencyID
        ' is left unchanged.
        lCExpense = g_dsTC.Tables("CURRENCY").Select("Country='" & MyDataArrayClient(pliIndex + 40).Trim.Replace("'", "''") & "'")
        If lCExpense.Length > 0 Then
            ldrProject("CurrencyID") = lCExpense(0)("CurrencyID")
        End If

        ' These six columns are set to 0 on every call, on add and on modify alike, so whatever
        ' the row held before is replaced.
        ldrProject("StopatCtrlExp") = 0
        ldrProject("UseProjectMemoOnInv") = 0
        ldrProject("ProjectConSettlementPercent") = 0

        ldrProject("AlwaysInBR") = 0
        ldrProject("NoTax") = 0
        ldrProject("StopatCtrlHrs") = 0

        ' The memo and several fields below keep the untrimmed text as it was sent, so O'Neil is
        ' stored as O'Neil.
        If MyDataArrayClient(pliIndex + 41).Trim & "" <> "" Then
            ldrProject("ProjectMemo") = MyDataArrayClient(pliIndex + 41)
        End If
        If MyDataArrayClient(pliIndex + 42).Trim & "" <> "" Then
            ldrProject("ContractLaborAmount") = MyDataArrayClient(pliIndex + 42)
        End If
        If MyDataArrayClient(pliIndex + 43).Trim & "" <> "" Then
            ldrProject("ContractExpAmount") = MyDataArrayClient(pliIndex + 43)
        End If
        If MyDataArrayClient(pliIndex + 44).Trim & "" <> "" Then
            ' Apostrophes and commas are removed from the country before it is stored, for example
            ' "Cote d'Ivoire, Rep" becomes "Cote dIvoire Rep".
            ldrProject("ProjectCountry") = MyDataArrayClient(pliIndex + 44).Trim.Replace("'", "").Replace(",", "")
        End If
        'WO#13274 SQL error sponsor ID, renewal Main Services and Expense section missing
        If MyDataArrayClient(pliIndex + 45).Trim & "" <> "" Then
            ' Only apostrophes are stripped here; commas are kept.
            ldrProject("FSID2") = MyDataArrayClient(pliIndex + 45).Trim.Replace("'", "")
        End If
        'WO#13393 Adding Custom Fields
        If MyDataArrayClient(pliIndex + 47).Trim & "" <> "" Then
            ldrProject("ProjectOther1") = MyDataArrayClient(pliIndex + 47)
        End If
        If MyDataArrayClient(pliIndex + 48).Trim & "" <> "" Then
            ldrProject("ProjectOther2") = MyDataArrayClient(pliIndex + 48)
        End If
        If MyDataArrayClient(pliIndex + 49).Trim & "" <> "" Then
            ldrProject("ProjectOther3") = MyDataArrayClient(pliIndex + 49)
        End If
        If MyDataArrayClient(pliIndex + 50).Trim & "" <> "" Then
            ldrProject("ProjectOther4") = MyDataArrayClient(pliIndex + 50)
        End If
        If MyDataArrayClient(pliIndex + 51).Trim & "" <> "" Then
            ldrProject("ProjectOther5") = MyDataArrayClient(pliIndex + 51)
        End If
        If MyDataArrayClient(pliIndex + 52).Trim & "" <> "" Then
            ldrProject("ProjectPONum") = MyDataArrayClient(pliIndex + 52)
        End If
        If MyDataArrayClient(pliIndex + 53).Trim & "" <> "" Then
            ldrProject("DueDate") = MyDataArrayClient(pliIndex + 53)
        End If
        If MyDataArrayClient(pliIndex + 54).Trim & "" <> "" Then
            ldrProject("ProjectBillSchedFreq") = MyDataArrayClient(pliIndex + 54)
        End If
        If MyDataArrayClient(pliIndex + 55).Trim & "" <> "" Then
            ldrProject("ProjectBillSchedRecurrAmt") = MyDataArrayClient(pliIndex + 55)
        End If
        If MyDataArrayClient(pliIndex + 56).Trim & "" <> "" Then
            ldrProject("DelayFSTriggerType") = Convert.ToDouble(MyDataArrayClient(pliIndex + 56))
        End If
        If MyDataArrayClient(pliIndex + 57).Trim & "" <> "" Then
            ldrProject("DelayFSTriggerValue") = Convert.ToDouble(MyDataArrayClient(pliIndex + 57))
        End If
        If MyDataArrayClient(pliIndex + 58).Trim & "" <> "" Then
            ldrProject("MessageOnInvoice") = MyDataArrayClient(pliIndex + 58)
        End If

        ' EndEdit commits the proposed values. For an ADD row it must come before Rows.Add, which
        ' attaches the detached row in the Added state.
        ldrProject.EndEdit()

        If pOperation.ToUpper = "ADD" Then
            ' Until this line, a NewRow row is detached, and Update would not see it.
            pdsProject.Tables("Project").Rows.Add(ldrProject)
        End If

        ' HasChanges checks the whole DataSet, not only the Project table. If another table has
        ' pending changes, Update still runs here, but it only sends rows of the Project table.
        ' The adapter needs an InsertCommand or UpdateCommand that matches the row's state.
        If pdsProject.HasChanges(DataRowState.Modified) Or pdsProject.HasChanges(DataRowState.Added) Then
            pdaProject.Update(pdsProject.Tables("Project"))
        End If

        ldrProject = Nothing
        gf_AddOrModifyProject = "SUCCESS"

    End Function

    ''' <summary>
    ''' Follows the same add-or-modify path for one BudgetA row. It reads 11 slots, pliIndex through
    ''' pliIndex + 10. Update is called unconditionally; if the table has no pending changes, the
    ''' adapter sends nothing.
    ''' </summary>
    Public Function gf_AddOrModifyBudgetActivity(ByVal pOperation As String, ByRef pdsBA As DataSet, ByRef pdaBA As OleDbDataAdapter, ByRef MyDataBudgetA() As String, ByVal plsBAID As String, ByVal pliIndex As Integer) As String
        Dim ldrBA As DataRow
        Dim llFindRow() As DataRow

        If pOperation.ToUpper = "ADD" Then
            ldrBA = pdsBA.Tables("BudgetA").NewRow
        Else
            ' As in the project case, a missing BAID makes llFindRow(0) throw.
            llFindRow = pdsBA.Tables("BudgetA").Select("BAID='" & plsBAID.Trim & "'")
            ldrBA = llFindRow(0)
        End If
        ldrBA.BeginEdit()
        If pOperation.ToUpper = "ADD" Then
            ' The array slot must hold text in a Guid format, or the constructor throws
            ' FormatException. Slots are not trimmed here, so surrounding spaces reach the parser.
            Dim llGuid As New System.Guid(MyDataBudgetA(pliIndex))

            ldrBA("BAID") = llGuid
            ' BudgetID is written only on add, so on modify a row keeps its budget.
            ldrBA("BudgetID") = MyDataBudgetA(pliIndex + 1).Trim

        End If

        ' A blank slot leaves the column as it is. There is no & "" here, so a Nothing element
        ' throws on .Trim.
        If MyDataBudgetA(pliIndex + 2).Trim <> "" Then
            ldrBA("EmployeeID") = MyDataBudgetA(pliIndex + 2).Trim
        End If
        If MyDataBudgetA(pliIndex + 3).Trim <> "" Then
            ldrBA("BADescription") = Trim(MyDataBudgetA(pliIndex + 3))
        End If
        If MyDataBudgetA(pliIndex + 4).Trim <> "" Then
            ldrBA("BARate") = MyDataBudgetA(pliIndex + 4).Trim
        End If
        If MyDataBudgetA(pliIndex + 5).Trim <> "" Then
            ldrBA("BAHours") = MyDataBudgetA(pliIndex + 5).Trim
        End If
        If MyDataBudgetA(pliIndex + 6).Trim <> "" Then
            ldrBA("EGID") = MyDataBudgetA(pliIndex + 6).Trim
        End If
        If MyDataBudgetA(pliIndex + 7).Trim <> "" Then
            ldrBA("AGID") = MyDataBudgetA(pliIndex + 7).Trim
        End If
        If MyDataBudgetA(pliIndex + 8).Trim <> "" Then
            ldrBA("ActivityID") = MyDataBudgetA(pliIndex + 8).Trim
        End If
        'QBLinkID
        If MyDataBudgetA(pliIndex + 9).Trim <> "" Then
            ldrBA("QBLinkID") = MyDataBudgetA(pliIndex + 9).Trim
        End If
        If MyDataBudgetA(pliIndex + 10).Trim <> "" Then
            ldrBA("PercentComplete") = MyDataBudgetA(pliIndex + 10).Trim
        End If

        ldrBA.EndEdit()

        If pOperation.ToUpper = "ADD" Then
            pdsBA.Tables("BudgetA").Rows.Add(ldrBA)
        End If

        ' Sends every pending change in BudgetA, including changes made by earlier calls that were
        ' not yet saved. Rows that succeed are accepted by the adapter.
        pdaBA.Update(pdsBA.Tables("BudgetA"))
        ldrBA = Nothing

    End Function

    ''' <summary>
    ''' Mirrors the budget activity function for one BudgetE row, reading 15 slots, pliIndex through
    ''' pliIndex + 14. The new key is parsed as a Guid and BudgetID is set only on add.
    ''' </summary>
    Public Function gf_AddOrModifyBudgetExpense(ByVal pOperation As String, ByRef pdsBE As DataSet, ByRef pdaBE As OleDbDataAdapter, ByRef MyDataBudgetE() As String, ByVal plsBEID As String, ByVal pliIndex As Integer) As String
        Dim ldrBE As DataRow
        Dim llFindRow() As DataRow

        If pOperation.ToUpper = "ADD" Then
            ldrBE = pdsBE.Tables("BudgetE").NewRow
        Else
            llFindRow = pdsBE.Tables("BudgetE").Select("BEID='" & plsBEID.Trim & "'")
            ldrBE = llFindRow(0)
        End If
        ldrBE.BeginEdit()
        If pOperation.ToUpper = "ADD" Then
            ' The key slot must parse as a Guid, or FormatException is thrown before any column is
            ' written.
            Dim llGuid As New System.Guid(MyDataBudgetE(pliIndex))
            ldrBE("BEID") = llGuid
            ldrBE("BudgetID") = MyDataBudgetE(pliIndex + 1).Trim

        End If
        ' Blank slots are skipped, so on modify an empty value never clears ExpID, the rates, the
        ' markup or the other columns.
        If MyDataBudgetE(pliIndex + 2).Trim <> "" Then
            ldrBE("ExpID") = MyDataBudgetE(pliIndex + 2).Trim
        End If
        If MyDataBudgetE(pliIndex + 3).Trim <> "" Then
            ldrBE("BEDescription") = MyDataBudgetE(pliIndex + 3).Trim
        End If
        If MyDataBudgetE(pliIndex + 4).Trim <> "" Then
            ' BEAmt, BEUnits, BEMarkup and the three tax rates arrive as text. The DataColumn
            ' converts them to its type on assignment, and text that cannot be converted throws.
            ldrBE("BEAmt") = MyDataBudgetE(pliIndex + 4).Trim
        End If
        If MyDataBudgetE(pliIndex + 5).Trim <> "" Then
            ldrBE("BEUnits") = MyDataBudgetE(pliIndex + 5).Trim
        End If
        If MyDataBudgetE(pliIndex + 6).Trim <> "" Then
            ldrBE("BEMarkup") = MyDataBudgetE(pliIndex + 6).Trim
        End If
        If MyDataBudgetE(pliIndex + 7).Trim <> "" Then
            ldrBE("BETax1_Rate") = MyDataBudgetE(pliIndex + 7).Trim
        End If
        If MyDataBudgetE(pliIndex + 8).Trim <> "" Then
            ldrBE("BETax2_Rate") = MyDataBudgetE(pliIndex + 8).Trim
        End If
        If MyDataBudgetE(pliIndex + 9).Trim <> "" Then
            ldrBE("BETax3_Rate") = MyDataBudgetE(pliIndex + 9).Trim
        End If
        If MyDataBudgetE(pliIndex + 10).Trim <> "" Then
            ldrBE("XGID") = MyDataBudgetE(pliIndex + 10).Trim
        End If
        'QBLinkID
        If MyDataBudgetE(pliIndex + 11).Trim <> "" Then
            ldrBE("QBLinkID") = MyDataBudgetE(pliIndex + 11).Trim
        End If
        'Added EmployeeID WO#14705 - Add Employee Field to Budget Expense Tab
        If MyDataBudgetE(pliIndex + 12).Trim <> "" Then
            ldrBE("EmployeeID") = MyDataBudgetE(pliIndex + 12).Trim
        End If
        If MyDataBudgetE(pliIndex + 13).Trim <> "" Then
            ldrBE("EGID") = MyDataBudgetE(pliIndex + 13).Trim
        End If
        If MyDataBudgetE(pliIndex + 14).Trim <> "" Then
            ldrBE("PercentComplete") = MyDataBudgetE(pliIndex + 14).Trim
        End If


        ldrBE.EndEdit()

        If pOperation.ToUpper = "ADD" Then
            pdsBE.Tables("BudgetE").Rows.Add(ldrBE)
        End If

        ' Update runs without a change check. On modify, a record whose slots were all blank
        ' leaves the row unchanged, so nothing is sent.
        pdaBE.Update(pdsBE.Tables("BudgetE"))
        ldrBE = Nothing

    End Function

    ''' <summary>
    ''' Add-or-modify for one row of the Fsd table, keyed by the FSCounter GUID. It reads 13 slots,
    ''' pliIndex through pliIndex + 12. FSID links the row to its parent and is written only on add.
    ''' </summary>
    Public Function gf_AddOrModifySFSDetail(ByVal pOperation As String, ByRef pdsFsd As DataSet, ByRef pdaFsd As OleDbDataAdapter, ByRef MyFsDetails() As String, ByVal plsFSCounter As String, ByVal pliIndex As Integer) As String
        Dim ldrFsd As DataRow
        Dim llFindRow() As DataRow

        If pOperation.ToUpper = "ADD" Then
            ldrFsd = pdsFsd.Tables("Fsd").NewRow
        Else
            ' On modify the row is found by FSCounter compared as text. A missing row makes
            ' llFindRow(0) throw.
            llFindRow = pdsFsd.Tables("Fsd").Select("FSCounter='" & plsFSCounter.Trim & "'")
            ldrFsd = llFindRow(0)
        End If
        ldrFsd.BeginEdit()
        If pOperation.ToUpper = "ADD" Then
            ' The new FSCounter must be valid Guid text. On add, FSID is also read, and a blank
            ' FSID slot stores "".
            Dim llGuid As New System.Guid(MyFsDetails(pliIndex))
            ldrFsd("FSCounter") = llGuid
            ldrFsd("FSID") = MyFsDetails(pliIndex + 1).Trim & ""
        End If
        If MyFsDetails(pliIndex + 2).Trim <> "" Then
            ldrFsd("ActivityID") = MyFsDetails(pliIndex + 2).Trim
        End If
        If MyFsDetails(pliIndex + 3).Trim <> "" Then
            ' Rates, multipliers and minimum hours are stored as they are converted by the column
            ' types. Blank slots keep the existing values on modify.
            ldrFsd("FSBillRate") = MyFsDetails(pliIndex + 3).Trim
        End If
        If MyFsDetails(pliIndex + 4).Trim <> "" Then
            ldrFsd("FSOTMulti") = MyFsDetails(pliIndex + 4).Trim
        End If
        If MyFsDetails(pliIndex + 5).Trim <> "" Then
            ldrFsd("EmployeeID") = MyFsDetails(pliIndex + 5).Trim
        End If
        If MyFsDetails(pliIndex + 6).Trim <> "" Then
            ldrFsd("FSDirectMulti") = MyFsDetails(pliIndex + 6).Trim
        End If
        If MyFsDetails(pliIndex + 7).Trim <> "" Then
            ldrFsd("EGID") = MyFsDetails(pliIndex + 7).Trim
        End If
        If MyFsDetails(pliIndex + 8).Trim <> "" Then
            ldrFsd("AGID") = MyFsDetails(pliIndex + 8).Trim
        End If
        'WO#14275 Adding FSBRMarkup
        If MyFsDetails(pliIndex + 9).Trim <> "" Then
            ldrFsd("FSBRMarkup") = MyFsDetails(pliIndex + 9).Trim
        End If

        If MyFsDetails(pliIndex + 10).Trim <> "" Then
            ldrFsd("FSCostRate") = Trim(MyFsDetails(pliIndex + 10))
        End If
        If MyFsDetails(pliIndex + 11).Trim <> "" Then
            ldrFsd("FSMinHours") = MyFsDetails(pliIndex + 11).Trim
        End If
        If MyFsDetails(pliIndex + 12).Trim <> "" Then
            ldrFsd("QBLinkID") = MyFsDetails(pliIndex + 12).Trim
        End If
        ldrFsd.EndEdit()
        If pOperation.ToUpper = "ADD" Then
            pdsFsd.Tables("Fsd").Rows.Add(ldrFsd)
        End If
        ' Writes all pending Fsd changes through the adapter's commands. A database error
        ' propagates to the caller, and the row stays in its unsaved state.
        pdaFsd.Update(pdsFsd.Tables("Fsd"))
        ldrFsd = Nothing

    End Function

End Module
