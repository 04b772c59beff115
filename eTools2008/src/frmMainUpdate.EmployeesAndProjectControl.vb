' Drives the employee/vendor and project filter controls of the main update form. Three option
' buttons switch the employee lists between employees (IsSub = 0), vendors (IsSub = -1) or both.
' Each switch reloads the ID and state combos from the Employee table over cnGlobal and clears the
' shared query strings sSQLEV and sSQLSec. Each numbered combo pair (…1 and …2) is a From/To
' range: AfterCloseUp picks the All or From option by whether both ends hold text, Leave on the
' first end copies a lone value into an empty second end, and Leave strips single quotes. Edits
' set isDirtyEmpVen or isDirtyProjctn, Enter handlers preselect text, and Leave on a second end
' moves focus to the next control.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form
#Region "Form Events"
    ''' <summary>
    ''' Toggles which filter frames stay usable when ChkEmpVen is ticked. The set of controls
    ''' depends on whether the group option OptEmpGrp is selected.
    ''' </summary>
    Private Sub ChkEmpVen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkEmpVen.Click
        ' With the group option, only the group frame, the filter frame and the multi-employee
        ' text box are switched.
        If OptEmpGrp.Checked = True Then
            If ChkEmpVen.CheckState = CheckState.Checked Then
                Frev4.Enabled = False
                FrEmpFil.Enabled = False
                txtCurMulEmp.Enabled = False
            Else
                Frev4.Enabled = True
                FrEmpFil.Enabled = True
                txtCurMulEmp.Enabled = True
            End If
        Else
            ' Without the group option, ticking also disables the View button and the security
            ' check box and resets the activity label text. Unticking re-enables them but leaves
            ' that label as it is.
            If ChkEmpVen.CheckState = CheckState.Checked Then
                FrEmpFil.Enabled = False
                Frev1.Enabled = False
                Frev2.Enabled = False
                Frev3.Enabled = False
                LblActivity.Text = "Selected Records ="
                cmdView.Enabled = False
                ChkSecurity.Enabled = False
                txtCurMulEmp.Enabled = False
            Else
                FrEmpFil.Enabled = True
                Frev1.Enabled = True
                Frev2.Enabled = True
                Frev3.Enabled = True
                cmdView.Enabled = True
                ChkSecurity.Enabled = True
                txtCurMulEmp.Enabled = True
            End If
        End If
        ' Set on both ticking and unticking, so any click counts as a change to the
        ' employee/vendor filter.
        isDirtyEmpVen = True
    End Sub

    ''' <summary>
    ''' Switches the lists to vendors: only Employee rows with IsSub = -1 are loaded into the ID and
    ''' state combos, and every range option returns to All.
    ''' </summary>
    Private Sub OptVendor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptVendor.Click
        Try
            ' The list changes, so the queries built for the previous one are dropped.
            sSQLEV = ""
            sSQLSec = ""
            Dim rs As OleDbDataAdapter
            Dim ds As New DataSet
            cmbemployee1.Text = ""
            cmbemployee2.Text = ""
            cmbstateemp1.Text = ""
            cmbstateemp2.Text = ""
            ' Going back to All keeps an old range from applying to the new list once the combo
            ' texts have been cleared.
            OptAllEmployee.Checked = True
            OptAllDateEmp.Checked = True
            OptAllStateEmp.Checked = True
            ChkSecurity.Visible = True
            Frev1.Enabled = True
            Frev2.Enabled = True
            ' Frev4 is disabled here, and chkVendor is shown in place of ChkEmpVen, the reverse of
            ' what OptEmployee_Click does.
            Frev4.Enabled = False
            chkVendor.Visible = True
            ChkEmpVen.Visible = False
            ' Unbinding before the refill lets the combos drop the previous table before the new
            ' one is bound.
            cmbemployee1.DataSource = Nothing
            cmbemployee2.DataSource = Nothing
            ' Captions take the first three characters of the first custom vendor label, so a
            ' label "Vendor" gives "Ven ID" and "Ven Since".
            Label30.Text = gs_Vendor_CusLabels(0).Substring(0, 3) & " ID"
            Label26.Text = gs_Vendor_CusLabels(0).Substring(0, 3) & " Since"
            ' For the group caption, a label of two characters or fewer is used whole.
            If gs_Vendor_CusLabels(0).Length > 2 Then
                Label35.Text = gs_Vendor_CusLabels(0).Substring(0, 3) & " Grp"
            Else
                Label35.Text = gs_Vendor_CusLabels(0) & " Grp"
            End If
            ' View and Send are left off after a list switch and are not re-enabled in this
            ' handler.
            cmdView.Enabled = False
            cmdSend.Enabled = False
            rs = New OleDbDataAdapter("SELECT EmployeeID, EmpLName, EmpFName, EmpTitle FROM Employee Where IsSub = -1  ORDER BY Employeeid;", cnGlobal)
            If ds.Tables("rsEmpTab1_CFill") IsNot Nothing Then
                ds.Tables("rsEmpTab1_CFill").Clear()
            End If
            ' Fill creates the named table in this local DataSet. Both ID combos then share that
            ' one table, with EmployeeID as value and display member.
            rs.Fill(ds, "rsEmpTab1_CFill")
            cmbemployee1.DataSource = ds.Tables("rsEmpTab1_CFill")
            cmbemployee2.DataSource = ds.Tables("rsEmpTab1_CFill")
            cmbemployee1.ValueMember = "EmployeeID"
            cmbemployee1.DisplayMember = "EmployeeID"
            cmbemployee2.ValueMember = "EmployeeID"
            cmbemployee2.DisplayMember = "EmployeeID"
            ' DoEvents lets the form repaint between the two queries.
            Application.DoEvents()
            ' Distinct lists each non-empty state once, limited to vendor rows.
            rs = New OleDbDataAdapter("SELECT Distinct(EmpState) FROM Employee WHERE EmpState IS NOT NULL AND EmpState<>'' And IsSub=-1", cnGlobal)
            If ds.Tables("rsEmp_EFill") IsNot Nothing Then
                ds.Tables("rsEmp_EFill").Clear()
            End If
            rs.Fill(ds, "rsEmp_EFill")
            cmbstateemp1.DataSource = ds.Tables("rsEmp_EFill")
            cmbstateemp2.DataSource = ds.Tables("rsEmp_EFill")
            Application.DoEvents()
            rs = Nothing
            ds.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Loads every Employee row whatever its IsSub value, so employees and vendors appear together
    ''' in the ID combos, and states of both kinds are listed.
    ''' </summary>
    Private Sub OptBothEmpVen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptBothEmpVen.Click
        Try
            ' The list changes, so the queries built for the previous one are dropped.
            sSQLEV = ""
            sSQLSec = ""
            Dim rs As OleDbDataAdapter
            Dim ds As New DataSet
            cmbemployee1.Text = ""
            cmbemployee2.Text = ""
            cmbstateemp1.Text = ""
            cmbstateemp2.Text = ""
            OptAllEmployee.Checked = True
            OptAllDateEmp.Checked = True
            OptAllStateEmp.Checked = True
            ChkSecurity.Visible = True
            Frev1.Enabled = True
            Frev2.Enabled = True
            Frev4.Enabled = False
            ' Captions come from the employee custom label. The group caption, the button states
            ' and the visibility of the two check boxes are left as the previous option set them.
            Label30.Text = gs_Employee_CusLabels(0).Substring(0, 3) & " ID"
            Label26.Text = gs_Employee_CusLabels(0).Substring(0, 3) & " Since"

            cmbemployee1.DataSource = Nothing
            cmbemployee2.DataSource = Nothing
            ' IsSub is selected as well, but only EmployeeID is bound as value and display member.
            rs = New OleDbDataAdapter("SELECT EmployeeID, EmpLName, EmpFName, EmpTitle,IsSub FROM Employee  ORDER BY Employeeid;", cnGlobal)
            If ds.Tables("rsEmpTab1_CFill") IsNot Nothing Then
                ds.Tables("rsEmpTab1_CFill").Clear()
            End If
            rs.Fill(ds, "rsEmpTab1_CFill")
            cmbemployee1.DataSource = ds.Tables("rsEmpTab1_CFill")
            cmbemployee2.DataSource = ds.Tables("rsEmpTab1_CFill")
            cmbemployee1.ValueMember = "EmployeeID"
            cmbemployee1.DisplayMember = "EmployeeID"
            cmbemployee2.ValueMember = "EmployeeID"
            cmbemployee2.DisplayMember = "EmployeeID"
            Application.DoEvents()
            ' With no IsSub condition, states of employees and vendors are merged into one
            ' distinct list.
            rs = New OleDbDataAdapter("SELECT Distinct(EmpState) FROM Employee WHERE EmpState IS NOT NULL AND EmpState<>''", cnGlobal)
            If ds.Tables("rsEmp_EFill") IsNot Nothing Then
                ds.Tables("rsEmp_EFill").Clear()
            End If
            rs.Fill(ds, "rsEmp_EFill")
            cmbstateemp1.DataSource = ds.Tables("rsEmp_EFill")
            cmbstateemp2.DataSource = ds.Tables("rsEmp_EFill")
            Application.DoEvents()
            rs = Nothing
            ds.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Switches the lists to employees (IsSub = 0). This handler clears the group range combos,
    ''' where the vendor and combined handlers clear the ID and state texts.
    ''' </summary>
    Private Sub OptEmployee_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptEmployee.Click
        Try
            ' The list changes, so the queries built for the previous one are dropped.
            sSQLEV = ""
            sSQLSec = ""
            Dim rs As OleDbDataAdapter
            Dim ds As New DataSet

            ' The group combos are emptied and set to All; the ID combos are rebound further down.
            cmbemployeeGrp1.Text = ""
            cmbemployeeGrp2.Text = ""
            OptAllEmployee.Checked = True
            ChkSecurity.Visible = True
            Frev1.Enabled = True
            Frev2.Enabled = True
            Frev4.Enabled = False
            OptAllEmployeeGrp.Checked = True
            Label30.Text = gs_Employee_CusLabels(0).Substring(0, 3) & " ID"
            Label26.Text = gs_Employee_CusLabels(0).Substring(0, 3) & " Since"
            If gs_Employee_CusLabels(0).Length > 2 Then
                Label35.Text = gs_Employee_CusLabels(0).Substring(0, 3) & " Grp"
            Else
                Label35.Text = gs_Employee_CusLabels(0) & " Grp"
            End If
            cmdView.Enabled = False
            cmdSend.Enabled = False
            ' ChkEmpVen is shown in place of chkVendor, the reverse of OptVendor_Click.
            chkVendor.Visible = False
            ChkEmpVen.Visible = True
            cmbemployee1.DataSource = Nothing
            cmbemployee2.DataSource = Nothing
            rs = New OleDbDataAdapter("SELECT EmployeeID, EmpLName, EmpFName, EmpTitle FROM Employee Where IsSub = 0 ORDER BY Employeeid;", cnGlobal)
            If ds.Tables("rsEmpTab1_CFill") IsNot Nothing Then
                ds.Tables("rsEmpTab1_CFill").Clear()
            End If
            rs.Fill(ds, "rsEmpTab1_CFill")
            cmbemployee1.DataSource = ds.Tables("rsEmpTab1_CFill")
            cmbemployee2.DataSource = ds.Tables("rsEmpTab1_CFill")
            Application.DoEvents()
            ' States are limited to employee rows, matching the ID list above.
            rs = New OleDbDataAdapter("SELECT Distinct(EmpState) FROM Employee WHERE EmpState IS NOT NULL AND EmpState<>'' And IsSub=0", cnGlobal)
            If ds.Tables("rsEmp_EFill") IsNot Nothing Then
                ds.Tables("rsEmp_EFill").Clear()
            End If
            rs.Fill(ds, "rsEmp_EFill")
            cmbstateemp1.DataSource = ds.Tables("rsEmp_EFill")
            cmbstateemp2.DataSource = ds.Tables("rsEmp_EFill")
            Application.DoEvents()
            rs = Nothing
            ds.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the range option from both ends: if either end is blank All is chosen, and if both are
    ''' filled From is chosen. For example, "E01" in the first box with an empty second box keeps
    ''' All until the second box is filled.
    ''' </summary>
    Private Sub cmbemployee1_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbemployee1.AfterCloseUp
        Try
            If cmbemployee1.Text.Trim.Length = 0 Or cmbemployee2.Text.Trim.Length = 0 Then
                OptAllEmployee.Checked = True
            End If
            If Not (cmbemployee1.Text.Trim.Length = 0) And Not (cmbemployee2.Text.Trim.Length = 0) Then
                OptFromEmployee.Checked = True
            End If
            ' Any text in this box marks the filter changed, even spaces alone, since this check
            ' does not trim; an empty box does not.
            If cmbemployee1.Text.Length <> 0 Then
                isDirtyEmpVen = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Strips single quotes from the typed value. If only the first end is filled, it is copied
    ''' into the second end so the range covers that one ID: "E01" with an empty second box becomes
    ''' E01 to E01, with From selected.
    ''' </summary>
    Private Sub cmbemployee1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbemployee1.Leave
        cmbemployee1.Text = cmbemployee1.Text.Replace("'", "") ' 07-13-01 no single quote as part of input data 

        If cmbemployee1.Text.Trim <> "" And cmbemployee2.Text.Trim = "" Then
            cmbemployee2.Text = cmbemployee1.Text.Trim
            OptFromEmployee.Checked = True
        End If
    End Sub

    Private Sub cmbemployee1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbemployee1.KeyUp
        ' Errors raised by gp_ddkeyup are skipped, so the handler returns without a message.
        On Error Resume Next
        gp_ddkeyup(e, cmbemployee1)
    End Sub

    ''' <summary>
    ''' Uses the same range rule as the first box, written as If/Else. Here only text in the second
    ''' box marks the filter changed.
    ''' </summary>
    Private Sub cmbemployee2_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbemployee2.AfterCloseUp
        Try
            If cmbemployee1.Text.Trim.Length = 0 Or cmbemployee2.Text.Trim.Length = 0 Then
                OptAllEmployee.Checked = True
            Else
                OptFromEmployee.Checked = True
            End If
            If cmbemployee2.Text.Length <> 0 Then
                isDirtyEmpVen = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub

    Private Sub cmbemployee2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbemployee2.KeyUp
        On Error Resume Next

        gp_ddkeyup(e, cmbemployee2)
    End Sub

    ''' <summary>
    ''' Applies the same range rule as the ID combos to the state pair. The dirty check trims, so a
    ''' box of spaces does not count as a change.
    ''' </summary>
    Private Sub cmbstateemp1_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstateemp1.AfterCloseUp
        Try
            If cmbstateemp1.Text.Trim.Length = 0 Or cmbstateemp2.Text.Trim.Length = 0 Then
                OptAllStateEmp.Checked = True
            End If
            If Not (cmbstateemp1.Text.Trim.Length = 0) And Not (cmbstateemp2.Text.Trim.Length = 0) Then
                OptFromStateEmp.Checked = True
            End If
            If cmbstateemp1.Text.Trim.Length <> 0 Then
                isDirtyEmpVen = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub

    Private Sub cmbstateemp1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbstateemp1.KeyUp
        On Error Resume Next

        gp_ddkeyup(e, cmbstateemp1)
    End Sub

    ''' <summary>
    ''' Copies a lone first state into an empty second box, so "NY" becomes the range NY to NY with
    ''' From selected.
    ''' </summary>
    Private Sub cmbstateemp1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstateemp1.Leave
        cmbstateemp1.Text = cmbstateemp1.Text.Replace("'", "") ' 07-13-01 no single quote as part of input data 

        If cmbstateemp1.Text.Trim <> "" And cmbstateemp2.Text.Trim = "" Then
            cmbstateemp2.Text = cmbstateemp1.Text.Trim
            OptFromStateEmp.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Styles the project drop-down grid and captions its ProjectID column with the custom project
    ''' label plus " ID". It sizes that column to the combo's own width, then applies the shared
    ''' grid layout.
    ''' </summary>
    Private Sub cmbProjctn1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProjctn1.InitializeLayout
        Call gp_SetColorScheme(sender, False, False, True, True, 10)

        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand
        band = e.Layout.Bands(0)
        band.Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
        band.Columns("ProjectID").Width = cmbProjctn1.Width
        band = Nothing
        fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Gives the second project combo the same layout, sized to its own width.
    ''' </summary>
    Private Sub cmbProjctn2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProjctn2.InitializeLayout
        Call gp_SetColorScheme(sender, False, False, True, True, 10)

        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand
        band = e.Layout.Bands(0)
        band.Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
        band.Columns("ProjectID").Width = cmbProjctn2.Width
        band = Nothing
        fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Ticking ChkProjCnt disables View, both project filter frames and chkAllocateItems, and
    ''' unticking re-enables them. Both branches set the label to the same text.
    ''' </summary>
    Private Sub ChkProjCnt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkProjCnt.Click
        If ChkProjCnt.CheckState = CheckState.Checked Then
            cmdView.Enabled = False
            FrPc1.Enabled = False
            FrPc2.Enabled = False
            chkAllocateItems.Enabled = False
            lblProjctn.Text = " Selected Records ="
        Else
            cmdView.Enabled = True
            FrPc1.Enabled = True
            FrPc2.Enabled = True
            chkAllocateItems.Enabled = True
            lblProjctn.Text = " Selected Records ="
        End If
        ' Any click counts as a change to the project filter.
        isDirtyProjctn = True
    End Sub

    Private Sub cmbProjctn1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProjctn1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbProjctn1)
    End Sub

    Private Sub cmbProjctn2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProjctn2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbProjctn2)
    End Sub

    ''' <summary>
    ''' Applies the employee range rule to the project pair. Only non-blank text in the first box
    ''' marks the project filter changed.
    ''' </summary>
    Private Sub cmbProjctn1_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProjctn1.AfterCloseUp
        Try
            If cmbProjctn1.Text.Trim.Length = 0 Or cmbProjctn2.Text.Trim.Length = 0 Then
                OptAllprojectctn.Checked = True
            End If
            If Not (cmbProjctn1.Text.Trim.Length = 0) And Not (cmbProjctn2.Text.Trim.Length = 0) Then
                OptFromprojectctn.Checked = True
            End If
            If cmbProjctn1.Text.Trim.Length <> 0 Then
                isDirtyProjctn = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub

    Private Sub cmbProjctn1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProjctn1.Leave
        cmbProjctn1.Text = cmbProjctn1.Text.Replace("'", "") ' 07-13-01 no single quote as part of input data 

        If cmbProjctn1.Text.Trim <> "" And cmbProjctn2.Text.Trim = "" Then
            cmbProjctn2.Text = cmbProjctn1.Text.Trim
            OptFromprojectctn.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' From is set first and then replaced by All when either end is blank, so the final state
    ''' follows the usual range rule.
    ''' </summary>
    Private Sub cmbProjctn2_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProjctn2.AfterCloseUp
        Try
            OptFromprojectctn.Checked = True
            If cmbProjctn1.Text.Trim.Length = 0 Or cmbProjctn2.Text.Trim.Length = 0 Then
                OptAllprojectctn.Checked = True
            Else
                OptFromprojectctn.Checked = True
            End If
            If cmbProjctn2.Text.Trim.Length <> 0 Then
                isDirtyProjctn = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the splash form as an About box, with the progress bar and its label hidden and the
    ''' Close button shown. The wait cursor is restored in Finally even if opening the form fails.
    ''' </summary>
    Private Sub lblAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Cursor.Current = Cursors.WaitCursor

            Dim objfrmAbout As New frmSplash

            If objfrmAbout IsNot Nothing Then
                objfrmAbout.pbar.Visible = False
                objfrmAbout.lblProgress.Visible = False
                objfrmAbout.cmdClose.Visible = True
                objfrmAbout.Visible = True
                objfrmAbout.Show()
                objfrmAbout.BringToFront()
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Leave Events"
    ''' <summary>
    ''' Leave handlers of the second range ends strip single quotes and move focus on in a fixed
    ''' order. Here focus passes from the second employee ID to the employee date option.
    ''' </summary>
    Private Sub cmbemployee2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbemployee2.Leave
        ' 8-8-01
        cmbemployee2.Text = cmbemployee2.Text.Replace("'", "") ' no single quote as part of input data 
        OptAllDateEmp.Focus()
    End Sub

    ''' <summary>
    ''' After the state range, focus goes to the security check box.
    ''' </summary>
    Private Sub cmbstateemp2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstateemp2.Leave
        cmbstateemp2.Text = cmbstateemp2.Text.Replace("'", "") ' 07-13-01 no single quote as part of input data 
        ChkSecurity.Focus()
    End Sub

    ''' <summary>
    ''' For the client pair, focus goes on to the client date option.
    ''' </summary>
    Private Sub cmbclient2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbclient2.Leave
        cmbclient2.Text = cmbclient2.Text.Replace("'", "") ' 08-08-01 no single quote as part of input data 
        OptAllDateCL.Focus()
    End Sub

    ''' <summary>
    ''' After the client state range, focus goes to the refresh button.
    ''' </summary>
    Private Sub cmbstatecl2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstatecl2.Leave
        cmbstatecl2.Text = cmbstatecl2.Text.Replace("'", "") ' 08-08-01 no single quote as part of input data 
        cmdRefresh.Focus()
    End Sub
#End Region

#Region "Enter Events"
    ''' <summary>
    ''' Enter handlers set the selection length to the text length, so with the caret at the start
    ''' the whole entry is selected and typing replaces it.
    ''' </summary>
    Private Sub cmbemployee1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbemployee1.Enter
        cmbemployee1.Textbox.SelectionLength = Len(cmbemployee1.Text)
    End Sub

    ''' <summary>
    ''' Entering a second box that already holds a value selects From, even while the first box is
    ''' empty. AfterCloseUp can later switch the option back to All.
    ''' </summary>
    Private Sub cmbemployee2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbemployee2.Enter
        cmbemployee2.Textbox.SelectionLength = Len(cmbemployee2.Text)
        ' 08-24-01 added
        If cmbemployee2.Text <> "" Then
            OptFromEmployee.Checked = True
        End If
    End Sub

    Private Sub cmbstateemp1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstateemp1.Enter
        cmbstateemp1.Textbox.SelectionLength = Len(cmbstateemp1.Text)
    End Sub

    Private Sub cmbstateemp2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstateemp2.Enter
        cmbstateemp2.Textbox.SelectionLength = Len(cmbstateemp2.Text)
    End Sub

    Private Sub cmbclient1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbclient1.Enter
        cmbclient1.Textbox.SelectionLength = Len(cmbclient1.Text)
    End Sub

    Private Sub cmbclient2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbclient2.Enter
        cmbclient2.Textbox.SelectionLength = Len(cmbclient2.Text)
    End Sub

    Private Sub cmbstatecl1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstatecl1.Enter
        cmbstatecl1.Textbox.SelectionLength = Len(cmbstatecl1.Text)
    End Sub

    Private Sub cmbstatecl2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstatecl2.Enter
        cmbstatecl2.Textbox.SelectionLength = Len(cmbstatecl2.Text)
    End Sub

    ''' <summary>
    ''' The second state combo uses the same key handling as the first, with errors skipped.
    ''' </summary>
    Private Sub cmbstateemp2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbstateemp2.KeyUp
        On Error Resume Next

        gp_ddkeyup(e, cmbstateemp2)
    End Sub
    ''' <summary>
    ''' For the project pair, focus goes on to OptAllSPR.
    ''' </summary>
    Private Sub cmbproject2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbproject2.Leave
        cmbproject2.Text = cmbproject2.Text.Replace("'", "") ' 07-13-01 no single quote as part of input data 
        OptAllSPR.Focus()
    End Sub
    Private Sub cmbproject1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbproject1.Enter
        cmbproject1.Textbox.SelectionLength = Len(cmbproject1.Text)
    End Sub

    Private Sub cmbproject2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbproject2.Enter
        cmbproject2.Textbox.SelectionLength = Len(cmbproject2.Text)
    End Sub

    Private Sub cmbstate1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstate1.Enter
        cmbstate1.Textbox.SelectionLength = Len(cmbstate1.Text)
    End Sub

    Private Sub cmbstate2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstate2.Enter
        cmbstate2.Textbox.SelectionLength = Len(cmbstate2.Text)
    End Sub
    ''' <summary>
    ''' After the state pair, focus goes on to the client ID range option.
    ''' </summary>
    Private Sub cmbstate2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstate2.Leave
        cmbstate2.Text = cmbstate2.Text.Replace("'", "") ' 07-13-01 no single quote as part of input data 
        OptAllCIDPR.Focus()

    End Sub
    Private Sub cmbcid1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcid1.Enter
        cmbcid1.Textbox.SelectionLength = Len(cmbcid1.Text)
    End Sub

    Private Sub cmbcid2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcid2.Enter
        cmbcid2.Textbox.SelectionLength = Len(cmbcid2.Text)
    End Sub
    ''' <summary>
    ''' After the client ID pair, focus goes on to the employee ID range option.
    ''' </summary>
    Private Sub cmbcid2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcid2.Leave
        cmbcid2.Text = cmbcid2.Text.Replace("'", "") ' 07-13-01 no single quote as part of input data 
        OptAllEIDPR.Focus()
    End Sub
    Private Sub cmbeid1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbeid1.Enter
        cmbeid1.Textbox.SelectionLength = Len(cmbeid1.Text)
    End Sub

    Private Sub cmbeid2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbeid2.Enter
        cmbeid2.Textbox.SelectionLength = Len(cmbeid2.Text)
    End Sub
    ''' <summary>
    ''' After the employee ID pair, focus goes on to the date option.
    ''' </summary>
    Private Sub cmbeid2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbeid2.Leave
        cmbeid2.Text = cmbeid2.Text.Replace("'", "") ' 07-13-01 no single quote as part of input data 
        OptAllDatePR.Focus()
    End Sub

    Private Sub cmbActivity1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity1.Enter
        cmbActivity1.Textbox.SelectionLength = Len(cmbActivity1.Text)
    End Sub

    Private Sub cmbActivity2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity2.Enter
        cmbActivity2.Textbox.SelectionLength = Len(cmbActivity2.Text)
    End Sub
    ''' <summary>
    ''' After the activity pair, focus goes on to OptActivityB.
    ''' </summary>
    Private Sub cmbActivity2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity2.Leave
        cmbActivity2.Text = cmbActivity2.Text.Replace("'", "") ' 07-13-01 no single quote as part of input data 
        OptActivityB.Focus()
    End Sub

    Private Sub cmbexpense1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpense1.Enter
        cmbexpense1.Textbox.SelectionLength = Len(cmbexpense1.Text)
    End Sub
    Private Sub cmbexpense2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpense2.Enter
        cmbexpense2.Textbox.SelectionLength = Len(cmbexpense2.Text)
    End Sub

    ''' <summary>
    ''' After the expense pair, focus goes on to OptExpenseB.
    ''' </summary>
    Private Sub cmbexpense2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbexpense2.Leave
        cmbexpense2.Text = cmbexpense2.Text.Replace("'", "") ' 07-13-01 no single quote as part of input data 
        OptExpenseB.Focus()
    End Sub

    Private Sub cmbProjctn1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProjctn1.Enter
        cmbProjctn1.Textbox.SelectionLength = Len(cmbProjctn1.Text)
    End Sub

    Private Sub cmbProjctn2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProjctn2.Enter
        cmbProjctn2.Textbox.SelectionLength = Len(cmbProjctn2.Text)
    End Sub
    ''' <summary>
    ''' After the project range on the projection tab, focus goes on to ChkPCEmp.
    ''' </summary>
    Private Sub cmbProjctn2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProjctn2.Leave
        cmbProjctn2.Text = cmbProjctn2.Text.Replace("'", "") ' 07-13-01 no single quote as part of input data 
        ChkPCEmp.Focus()
    End Sub
#End Region
    ''' <summary>
    ''' Sets From first, then falls back to All when either state end is blank. Non-blank text in
    ''' the second box marks the employee/vendor filter changed.
    ''' </summary>
    Private Sub cmbstateemp2_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstateemp2.AfterCloseUp
        Try
            OptFromStateEmp.Checked = True

            If cmbstateemp1.Text.Trim.Length = 0 Or _
            cmbstateemp2.Text.Trim.Length = 0 Then
                OptAllStateEmp.Checked = True
            Else
                OptFromStateEmp.Checked = True
            End If

            If cmbstateemp2.Text.Trim.Length <> 0 Then
                isDirtyEmpVen = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub


End Class
