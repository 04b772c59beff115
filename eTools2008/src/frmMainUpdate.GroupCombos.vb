' Handles the group-range pickers on the main update form for three filter areas: employees or
' vendors, activities, and expenses. Clicking a group option button blanks the individual-item
' pickers and resets their option buttons, disables the item frames and enables the group frame.
' It then binds both the "from" and "to" group combos to one table read through the shared
' connection cnGlobal. Each combo's AfterCloseUp handler checks the range-mode option button when
' both ends are filled and the "all" button otherwise, and sets that area's dirty flag. Leave
' handlers strip single quotes, copy the first end into an empty second end, and move focus to the
' refresh button.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.VisualBasic

Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form

    'Employee Combos events

    Private Sub OptEmpGrp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptEmpGrp.Click
        ' Both locals are declared before Try so that the Finally block can still reach them after
        ' an exception.
        Dim dsrsEmpGrpTab1_CFill As DataSet = New DataSet()
        Dim dadrsEmpGrpTab1_CFill As OleDbDataAdapter
        Try
            '-- Set the Caption of the group label
            If gs_Employee_CusLabels(0).Length > 2 Then
                Label35.Text = gs_Employee_CusLabels(0).Substring(0, 3) & " Grp"
            Else
                Label35.Text = gs_Employee_CusLabels(0) & " Grp"
            End If

            ' Blanking sSQLEV and the individual employee, state and date pickers, and returning
            ' their option buttons to "All", leaves only the group selection holding a value.
            sSQLEV = ""
            cmbemployee1.Text = ""
            cmbemployee2.Text = ""
            cmbstateemp1.Text = ""
            cmbstateemp2.Text = ""
            cmbDateEmployee1.Text = ""
            cmbDateEmployee2.Text = ""
            OptAllEmployee.Checked = True
            OptAllDateEmp.Checked = True
            OptAllStateEmp.Checked = True
            ' Frev1 and Frev2 are disabled and Frev4 enabled, which swaps the editable frame; View
            ' and Send are switched off whenever the filter mode changes in this file.
            ChkSecurity.Visible = False
            Frev1.Enabled = False
            Frev2.Enabled = False
            Frev4.Enabled = True
            cmdView.Enabled = False
            cmdSend.Enabled = False
            ' Unbinding both combos first lets the new table replace whichever list was bound
            ' before, since the vendor handler binds these same two combos.
            cmbemployeeGrp1.DataSource = Nothing
            cmbemployeeGrp2.DataSource = Nothing
            '-- Fill EmployeeGrp_Combo1
            dadrsEmpGrpTab1_CFill = New OleDbDataAdapter("SELECT EGID, EGName FROM EmployeeGroup WHERE IsVendorGroup=0 OR IsVendorGroup IS NULL " & "ORDER BY EmployeeGroup.EGID;", cnGlobal)
            If Not dsrsEmpGrpTab1_CFill.Tables("rsEmpGrpTab1_CFill") Is Nothing Then
                dsrsEmpGrpTab1_CFill.Tables("rsEmpGrpTab1_CFill").Clear()
            End If
            ' Fill creates the table named rsEmpGrpTab1_CFill in the DataSet; an OleDbDataAdapter
            ' opens cnGlobal for the query if it is closed and then returns it to its prior state.
            dadrsEmpGrpTab1_CFill.Fill(dsrsEmpGrpTab1_CFill, "rsEmpGrpTab1_CFill")
            ' Both ends of the range are bound to the same DataTable, so they offer an identical
            ' list of groups.
            cmbemployeeGrp1.DataSource = dsrsEmpGrpTab1_CFill.Tables("rsEmpGrpTab1_CFill")
            cmbemployeeGrp2.DataSource = dsrsEmpGrpTab1_CFill.Tables("rsEmpGrpTab1_CFill")

            ' Exit Sub inside Try still runs the Finally block before the method returns.
            Exit Sub
        Catch ex As Exception
            ' Errors go to the shared handler with False as the second argument, while the
            ' AfterCloseUp handlers in this file pass True.
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            Exit Sub
        Finally
            ' Pending window messages are processed before the adapter reference is dropped and
            ' the DataSet disposed.
            System.Windows.Forms.Application.DoEvents()
            dadrsEmpGrpTab1_CFill = Nothing
            dsrsEmpGrpTab1_CFill.Dispose()
        End Try

    End Sub
    ' Get sub Vendors data
    Private Sub OptVenGrp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptVenGrp.Click
        Dim dsrsVenGrpTab1_CFill As DataSet = New DataSet()
        Dim dadrsVenGrpTab1_CFill As OleDbDataAdapter
        Try
            '-- Set the Caption of the group label
            If gs_Vendor_CusLabels(0).Length > 2 Then
                Label35.Text = gs_Vendor_CusLabels(0).Substring(0, 3) & " Grp"
            Else
                Label35.Text = gs_Vendor_CusLabels(0) & " Grp"
            End If

            ' Vendor groups share Label35, sSQLEV and both cmbemployeeGrp combos with employee
            ' groups, so whichever of the two option buttons was clicked last decides which list
            ' the combos hold.
            sSQLEV = ""
            cmbemployee1.Text = ""
            cmbemployee2.Text = ""
            cmbstateemp1.Text = ""
            cmbstateemp2.Text = ""
            cmbDateEmployee1.Text = ""
            cmbDateEmployee2.Text = ""
            OptAllEmployee.Checked = True
            OptAllDateEmp.Checked = True
            OptAllStateEmp.Checked = True
            ChkSecurity.Visible = False
            Frev1.Enabled = False
            Frev2.Enabled = False
            Frev4.Enabled = True
            cmdView.Enabled = False
            cmdSend.Enabled = False
            cmbemployeeGrp1.DataSource = Nothing
            cmbemployeeGrp2.DataSource = Nothing
            '-- Fill VendorGrp_Combo1
            dadrsVenGrpTab1_CFill = New OleDbDataAdapter("SELECT EGID, EGName FROM EmployeeGroup WHERE IsVendorGroup=-1 " & "ORDER BY EmployeeGroup.EGID;", cnGlobal)
            If Not dsrsVenGrpTab1_CFill.Tables("rsVenGrpTab1_CFill") Is Nothing Then
                dsrsVenGrpTab1_CFill.Tables("rsVenGrpTab1_CFill").Clear()
            End If
            dadrsVenGrpTab1_CFill.Fill(dsrsVenGrpTab1_CFill, "rsVenGrpTab1_CFill")
            cmbemployeeGrp1.DataSource = dsrsVenGrpTab1_CFill.Tables("rsVenGrpTab1_CFill")
            cmbemployeeGrp2.DataSource = dsrsVenGrpTab1_CFill.Tables("rsVenGrpTab1_CFill")

            Exit Sub
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            Exit Sub
        Finally
            System.Windows.Forms.Application.DoEvents()
            dadrsVenGrpTab1_CFill = Nothing
            dsrsVenGrpTab1_CFill.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Switches the activity filter to group mode in the same way as the employee handler: it
    ''' clears sSQLAc and the individual activity pickers, enables FrAC3 in place of FrAC1 and
    ''' FrAC2, and binds both activity group combos to the ActivityGroup table.
    ''' </summary>
    Private Sub optActiivtyGrp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optActiivtyGrp.Click
        Try
            ' Unlike the employee and vendor handlers these locals live inside Try and there is no
            ' Finally, so the cleanup further down runs only when the fill succeeds.
            Dim dsrsActGrp_CFill As DataSet = New DataSet()
            Dim dadrsActGrp_CFill As OleDbDataAdapter

            sSQLAc = ""
            cmbActivity1.Text = ""
            cmbActivity2.Text = ""
            OptAllActivity.Checked = True
            ' OptActivityBoth is reset as well, so the second activity option set also returns to
            ' its default.
            OptActivityBoth.Checked = True
            FrAC1.Enabled = False
            FrAC2.Enabled = False
            FrAC3.Enabled = True
            cmdView.Enabled = False
            cmdSend.Enabled = False

            ' Every activity group is listed, with no flag filtering, ordered by AGID.
            dadrsActGrp_CFill = New OleDbDataAdapter("SELECT AGID, AGDesc FROM ActivityGroup " & "ORDER BY ActivityGroup.AGID;", cnGlobal)
            If Not dsrsActGrp_CFill.Tables("rsActGrp_CFill") Is Nothing Then
                dsrsActGrp_CFill.Tables("rsActGrp_CFill").Clear()
            End If
            dadrsActGrp_CFill.Fill(dsrsActGrp_CFill, "rsActGrp_CFill")

            cmbActivityGrp1.DataSource = dsrsActGrp_CFill.Tables("rsActGrp_CFill")
            cmbActivityGrp2.DataSource = dsrsActGrp_CFill.Tables("rsActGrp_CFill")

            ' On an exception control jumps straight to Catch, skipping these three cleanup lines.
            System.Windows.Forms.Application.DoEvents()
            dadrsActGrp_CFill = Nothing
            dsrsActGrp_CFill.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Reverses activity group mode: the item frames are enabled, FrAC3 is disabled, both group
    ''' combos are blanked and the "all groups" option is checked. The bound group list and sSQLAc
    ''' are left as they are.
    ''' </summary>
    Private Sub optActiivty_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optActiivty.Click
        FrAC1.Enabled = True
        FrAC2.Enabled = True
        FrAC3.Enabled = False
        cmbActivityGrp1.Text = ""
        cmbActivityGrp2.Text = ""
        OptAllActivityGrp.Checked = True
        cmdView.Enabled = False
        cmdSend.Enabled = False
    End Sub
    ' Employee Group
    Private Sub cmbemployeeGrp1_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbemployeeGrp1.InitializeLayout
        ' Column setup runs when the combo's grid layout is first built, which happens after a
        ' DataSource is assigned.
        gp_SetColorScheme(eventSender, False, False, True, True, 10)
        With eventArgs.Layout.Bands(0)
            .Columns("EGID").Header.Caption = "Group ID"

            ' EGID is made as wide as the combo itself, while EGName is fixed at 250, so the
            ' dropdown list is wider than the closed control.
            .Columns("EGID").Width = cmbemployeeGrp1.Width

            .Columns("EGName").Header.Caption = "Name"
            .Columns("EGName").Width = 250
        End With
        fp_SetGridlayout(eventArgs)
    End Sub

    ''' <summary>
    ''' Same layout as the first employee group combo, with the ID column sized to this combo's own
    ''' width.
    ''' </summary>
    Private Sub cmbemployeeGrp2_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbemployeeGrp2.InitializeLayout
        gp_SetColorScheme(eventSender, False, False, True, True, 10)
        With eventArgs.Layout.Bands(0)
            .Columns("EGID").Header.Caption = "Group ID"

            .Columns("EGID").Width = cmbemployeeGrp2.Width


            .Columns("EGName").Header.Caption = "Name"
            .Columns("EGName").Width = 250
        End With
        fp_SetGridlayout(eventArgs)
    End Sub

    ''' <summary>
    ''' The two tests are complements, so exactly one range button ends up checked: either end blank
    ''' gives "all", both filled gives "from". For example, Grp1 "3" and Grp2 "" checks
    ''' OptAllEmployeeGrp yet still sets isDirtyEmpVen.
    ''' </summary>
    Private Sub cmbemployeeGrp1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbemployeeGrp1.AfterCloseUp
        Try
            If cmbemployeeGrp1.Text.Trim.Length = 0 Or cmbemployeeGrp2.Text.Trim.Length = 0 Then
                OptAllEmployeeGrp.Checked = True
            End If
            If cmbemployeeGrp1.Text.Trim.Length <> 0 And cmbemployeeGrp2.Text.Trim.Length <> 0 Then
                OptFromEmployeeGrp.Checked = True
            End If
            ' This test uses the untrimmed length, so text of spaces alone still marks the
            ' employee/vendor filter dirty, unlike the trimmed tests above.
            If cmbemployeeGrp1.Text.Length <> 0 Then
                isDirtyEmpVen = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' The same rule as the first combo, written as If/Else; the dirty flag here depends on the
    ''' second combo's text.
    ''' </summary>
    Private Sub cmbemployeeGrp2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbemployeeGrp2.AfterCloseUp
        Try

            If cmbemployeeGrp1.Text.Trim.Length = 0 Or cmbemployeeGrp2.Text.Trim.Length = 0 Then
                OptAllEmployeeGrp.Checked = True

            Else
                OptFromEmployeeGrp.Checked = True
            End If
            If cmbemployeeGrp2.Text.Length <> 0 Then
                isDirtyEmpVen = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Selection length is set to the full text length, so when the caret starts at position 0 the
    ''' whole entry is highlighted and typing replaces it.
    ''' </summary>
    Private Sub cmbemployeeGrp1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbemployeeGrp1.Enter
        With cmbemployeeGrp1.Textbox
            .SelectionLength = Len(cmbemployeeGrp1.Text)
        End With
    End Sub
    Private Sub cmbemployeeGrp2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbemployeeGrp2.Enter
        With cmbemployeeGrp2.Textbox
            .SelectionLength = Len(cmbemployeeGrp2.Text)
        End With
    End Sub
    ''' <summary>
    ''' On Error Resume Next discards any error raised inside gp_ddkeyup, so a failed key action
    ''' leaves the combo as it was without a message.
    ''' </summary>
    Private Sub cmbemployeeGrp1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbemployeeGrp1.KeyUp
        On Error Resume Next
        gp_ddkeyup(eventArgs, eventSender)

    End Sub
    Private Sub cmbemployeeGrp2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbemployeeGrp2.KeyUp
        On Error Resume Next
        gp_ddkeyup(eventArgs, eventSender)
    End Sub
    'Copy Employee Grp1 value into Grp2 if Grp2 is empty
    Private Sub cmbemployeeGrp1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbemployeeGrp1.Leave
        ' Removing single quotes turns "O'Neil" into "ONeil" before the text is used. If Grp1
        ' holds "5" and Grp2 is blank, Grp2 becomes "5", giving a one-group range with the "from"
        ' option checked.
        cmbemployeeGrp1.Text = cmbemployeeGrp1.Text.Replace("'", "")
        If Not cmbemployeeGrp1.Text.Trim = "" And cmbemployeeGrp2.Text.Trim = "" Then
            cmbemployeeGrp2.Text = cmbemployeeGrp1.Text.Trim
            OptFromEmployeeGrp.Checked = True
        End If
    End Sub
    'Move the cursor to the refresh button
    Private Sub cmbemployeeGrp2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbemployeeGrp2.Leave
        ' After quote stripping focus moves to cmdRefresh, so leaving the last end of the range
        ' lands on the refresh button.
        cmbemployeeGrp2.Text = cmbemployeeGrp2.Text.Replace("'", "")
        cmdRefresh.Focus()
    End Sub
    ' Activities Group Event
    Private Sub cmbActivityGrp1_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbActivityGrp1.InitializeLayout
        ' Same layout rule as the employee group combos: AGID fills the control width and AGDesc
        ' is fixed at 250.
        gp_SetColorScheme(eventSender, False, False, True, True, 10)
        With eventArgs.Layout.Bands(0)
            .Columns("AGID").Header.Caption = "Group ID"
            .Columns("AGID").Width = cmbActivityGrp1.Width

            .Columns("AGDesc").Header.Caption = "Name"
            .Columns("AGDesc").Width = 250

        End With
        fp_SetGridlayout(eventArgs)
    End Sub

    ''' <summary>
    ''' Second activity group combo, with the ID column sized to this combo's width.
    ''' </summary>
    Private Sub cmbActivityGrp2_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbActivityGrp2.InitializeLayout
        gp_SetColorScheme(eventSender, False, False, True, True, 10)
        With eventArgs.Layout.Bands(0)
            .Columns("AGID").Header.Caption = "Group ID"
            .Columns("AGID").Width = cmbActivityGrp2.Width

            .Columns("AGDesc").Header.Caption = "Name"
            .Columns("AGDesc").Width = 250


        End With
        fp_SetGridlayout(eventArgs)
    End Sub

    ''' <summary>
    ''' Same all-or-from rule as the employee group combos, but the dirty flag here tests the
    ''' trimmed length, so blank text does not set isDirtyActivity.
    ''' </summary>
    Private Sub cmbActivityGrp1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivityGrp1.AfterCloseUp
        Try
            If cmbActivityGrp1.Text.Trim.Length = 0 Or cmbActivityGrp2.Text.Trim.Length = 0 Then
                OptAllActivityGrp.Checked = True
            End If
            If cmbActivityGrp1.Text.Trim.Length <> 0 And cmbActivityGrp2.Text.Trim.Length <> 0 Then
                OptFromActivityGrp.Checked = True
            End If
            If cmbActivityGrp1.Text.Trim.Length <> 0 Then isDirtyActivity = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub
    ''' <summary>
    ''' Second activity group combo: the If/Else below decides the final checked option from the two
    ''' texts, and isDirtyActivity is set only when this combo holds non-blank text.
    ''' </summary>
    Private Sub cmbActivityGrp2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivityGrp2.AfterCloseUp
        Try

            OptFromActivityGrp.Checked = True
            If cmbActivityGrp1.Text.Trim.Length = 0 Or cmbActivityGrp2.Text.Trim.Length = 0 Then
                OptAllActivityGrp.Checked = True
            Else
                OptFromActivityGrp.Checked = True
            End If
            If cmbActivityGrp2.Text.Trim.Length <> 0 Then isDirtyActivity = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub
    ''' <summary>
    ''' Highlights the existing activity group text on entry, as the employee group combos do.
    ''' </summary>
    Private Sub cmbActivityGrp1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbActivityGrp1.Enter
        With cmbActivityGrp1.Textbox
            .SelectionLength = Len(cmbActivityGrp1.Text)
        End With
    End Sub
    Private Sub cmbActivityGrp2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbActivityGrp2.Enter
        With cmbActivityGrp2.Textbox
            .SelectionLength = Len(cmbActivityGrp2.Text)
        End With
    End Sub
    'Copy Activity Grp1 value into Grp2 if Grp2 is empty
    Private Sub cmbActivityGrp1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbActivityGrp1.Leave
        ' Quotes are removed, and a non-blank first end is copied trimmed into a blank second end,
        ' making a single-group activity range.
        cmbActivityGrp1.Text = cmbActivityGrp1.Text.Replace("'", "")
        If Not cmbActivityGrp1.Text.Trim = "" And cmbActivityGrp2.Text.Trim = "" Then
            cmbActivityGrp2.Text = cmbActivityGrp1.Text.Trim
            OptFromActivityGrp.Checked = True
        End If

    End Sub
    'Move the cursor to the refresh button
    Private Sub cmbActivityGrp2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbActivityGrp2.Leave
        ' Strips quotes from the second activity group and sends focus to the refresh button.
        cmbActivityGrp2.Text = cmbActivityGrp2.Text.Replace("'", "")
        cmdRefresh.Focus()
    End Sub

    'Expense Grp
    Private Sub optExpense_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optExpense.Click
        ' Reverses expense group mode: item frames on, group frame off, both group combos blanked
        ' and the "all groups" option checked; sSQLEx and the bound list stay as they are.
        FrEC1.Enabled = True : FrEC2.Enabled = True
        FrEC3.Enabled = False : cmbexpenseGrp1.Text = "" : cmbexpenseGrp2.Text = ""
        OptAllExpenseGrp.Checked = True
        cmdView.Enabled = False : cmdSend.Enabled = False
    End Sub

    ''' <summary>
    ''' Switches the expense filter to group mode, following the same steps as the activity group
    ''' handler, including cleanup only on success.
    ''' </summary>
    Private Sub optExpenseGrp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optExpenseGrp.Click
        Try
            Dim dsrsExpGrpTab1_CFill As DataSet = New DataSet()
            Dim dadrsExpGrpTab1_CFill As OleDbDataAdapter
            sSQLEx = ""

            cmbexpense1.Text = ""
            cmbexpense2.Text = ""
            OptAllExpense.Checked = True
            ' OptExpenseBoth is also returned to its default along with the "all expenses" option.
            OptExpenseBoth.Checked = True
            FrEC1.Enabled = False
            FrEC2.Enabled = False
            FrEC3.Enabled = True
            cmdView.Enabled = False
            cmdSend.Enabled = False
            '-- Fill ExpenseGroup_Combo1
            dadrsExpGrpTab1_CFill = New OleDbDataAdapter("SELECT XGID, XGName FROM ExpenseGroup " &
            "ORDER BY ExpenseGroup.XGID;", cnGlobal)
            If Not dsrsExpGrpTab1_CFill.Tables("rsExpGrp_CFill") Is Nothing Then
                dsrsExpGrpTab1_CFill.Tables("rsExpGrp_CFill").Clear()
            End If

            dadrsExpGrpTab1_CFill.Fill(dsrsExpGrpTab1_CFill, "rsExpGrp_CFill")

            ' Both expense range ends share one DataTable and so list the same groups.
            cmbexpenseGrp1.DataSource = dsrsExpGrpTab1_CFill.Tables("rsExpGrp_CFill")
            cmbexpenseGrp2.DataSource = dsrsExpGrpTab1_CFill.Tables("rsExpGrp_CFill")

            System.Windows.Forms.Application.DoEvents()
            dadrsExpGrpTab1_CFill = Nothing
            dsrsExpGrpTab1_CFill.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try

    End Sub

    ''' <summary>
    ''' Either end blank checks OptAllExpenseGrp and both filled checks OptFromExpenseGrp;
    ''' isDirtyExpense is set only for non-blank trimmed text in this first combo.
    ''' </summary>
    Private Sub cmbexpenseGrp1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpenseGrp1.AfterCloseUp
        Try
            If cmbexpenseGrp1.Text.Trim.Length = 0 Or cmbexpenseGrp2.Text.Trim.Length = 0 Then
                OptAllExpenseGrp.Checked = True
            End If
            If cmbexpenseGrp1.Text.Trim.Length <> 0 And cmbexpenseGrp2.Text.Trim.Length <> 0 Then
                OptFromExpenseGrp.Checked = True
            End If
            If cmbexpenseGrp1.Text.Trim.Length <> 0 Then
                isDirtyExpense = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as the first expense combo via If/Else, with the dirty flag tied to the second
    ''' combo's trimmed text.
    ''' </summary>
    Private Sub cmbexpenseGrp2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpenseGrp2.AfterCloseUp
        Try
            If cmbexpenseGrp1.Text.Trim.Length = 0 Or cmbexpenseGrp2.Text.Trim.Length = 0 Then
                OptAllExpenseGrp.Checked = True

            Else
                OptFromExpenseGrp.Checked = True
            End If
            If cmbexpenseGrp2.Text.Trim.Length <> 0 Then
                isDirtyExpense = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub
    ''' <summary>
    ''' XGID is stretched to the combo's width and XGName fixed at 250, as with the other group
    ''' combos.
    ''' </summary>
    Private Sub cmbexpenseGrp1_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbexpenseGrp1.InitializeLayout
        gp_SetColorScheme(eventSender, False, False, True, True, 10)
        With eventArgs.Layout.Bands(0)
            .Columns("XGID").Header.Caption = "Group ID"
            .Columns("XGID").Width = cmbexpenseGrp1.Width

            .Columns("XGName").Header.Caption = "Name"
            .Columns("XGName").Width = 250


        End With
        fp_SetGridlayout(eventArgs)
    End Sub

    ''' <summary>
    ''' Second expense group combo layout, sized to its own width.
    ''' </summary>
    Private Sub cmbexpenseGrp2_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbexpenseGrp2.InitializeLayout
        gp_SetColorScheme(eventSender, False, False, True, True, 10)
        With eventArgs.Layout.Bands(0)
            .Columns("XGID").Header.Caption = "Group ID"
            .Columns("XGID").Width = cmbexpenseGrp2.Width

            .Columns("XGName").Header.Caption = "Name"
            .Columns("XGName").Width = 250


        End With
        fp_SetGridlayout(eventArgs)
    End Sub

    ''' <summary>
    ''' Highlights the current expense group text on entry so a new value can be typed over it.
    ''' </summary>
    Private Sub cmbexpenseGrp1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbexpenseGrp1.Enter
        With cmbexpenseGrp1.Textbox
            .SelectionLength = Len(cmbexpenseGrp1.Text)
        End With
    End Sub
    Private Sub cmbexpenseGrp2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbexpenseGrp2.Enter
        With cmbexpenseGrp2.Textbox
            .SelectionLength = Len(cmbexpenseGrp2.Text)
        End With
    End Sub
    ''' <summary>
    ''' Errors from the shared key handler are ignored here, as in the employee group combos.
    ''' </summary>
    Private Sub cmbexpenseGrp1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbexpenseGrp1.KeyUp
        On Error Resume Next
        gp_ddkeyup(eventArgs, eventSender)

    End Sub
    Private Sub cmbexpenseGrp2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbexpenseGrp2.KeyUp
        On Error Resume Next
        gp_ddkeyup(eventArgs, eventSender)
    End Sub
    'Copy Expense Grp1 value into Grp2 if Grp2 is empty
    Private Sub cmbexpenseGrp1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbexpenseGrp1.Leave
        ' Quotes are stripped, and if Grp2 is blank it receives Grp1's trimmed text, so "12"
        ' becomes the range "12" to "12" with the "from" option checked.
        cmbexpenseGrp1.Text = cmbexpenseGrp1.Text.Replace("'", "")

        If Not cmbexpenseGrp1.Text.Trim = "" And cmbexpenseGrp2.Text.Trim = "" Then
            cmbexpenseGrp2.Text = cmbexpenseGrp1.Text.Trim
            OptFromExpenseGrp.Checked = True
        End If

    End Sub
    'Move the cursor to the refresh button
    Private Sub cmbexpenseGrp2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbexpenseGrp2.Leave
        ' Strips quotes from the last expense range end and moves focus to the refresh button.
        cmbexpenseGrp2.Text = cmbexpenseGrp2.Text.Replace("'", "")
        cmdRefresh.Focus()
    End Sub

End Class
