' Shows the records behind the selected tab in a shared grid window and handles smaller form
' behaviours: pinning the form's position, chaining focus between option buttons, opening a help
' topic per tab, checking comma-separated e-mail lists, and laying out drop-down grids. To view
' records, the code takes a SELECT string already stored for the tab and fills a new DataSet
' through an adapter on the shared connection cnGlobal. It then binds the named table to the
' single frmViewGrid instance and brings that window forward. An empty stored string means there
' is nothing to run. The layout handlers rename headers and set widths by column key, then pass
' the event on to fp_SetGridlayout.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.ComponentModel

Partial Public Class frmMainUpdate
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The Key of UltraTabControl1's selected tab decides which stored query runs and which table
	''' name the rows go into. When the query string is empty, the Client, Project, Project Control
	''' and Terms tabs do nothing. Employee/Vendor, Activity Codes and Expense Codes show the
	''' Refresh message instead.
	''' </summary>
	Private Sub cmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click
		
		Dim oRow As DataRow
		
		Dim iPos As Integer
        ' A new command, DataSet and adapter are made on each click and disposed in Finally, so no
        ' rows carry over from one click to the next.
        Dim cmdGrid As New OleDbCommand
        Dim dsGrid As New DataSet
        Dim dadGrid = New OleDbDataAdapter
        ' The wait cursor is put back in Finally, so an exception does not leave it showing.
        Cursor.Current = Cursors.WaitCursor

        With cmdGrid
            .CommandType = CommandType.Text
            ' All queries go through the shared cnGlobal connection. DataAdapter.Fill opens a
            ' closed connection itself and closes it again afterwards.
            .Connection = cnGlobal
        End With

		
		Try
			'===> Client List
            Select Case UltraTabControl1.SelectedTab.Key
                ' These Case strings must match the tab Keys exactly. A key with no Case skips the
                ' query, but control still reaches the restore and BringToFront steps after End
                ' Select.
                Case "Client List"


                    If Not sSQLCl = "" Then

                        cmdGrid.CommandText = sSQLCl
                        dadGrid.SelectCommand = cmdGrid
                        If Not (dsGrid.Tables("Client") Is Nothing) Then
                            dsGrid.Tables("Client").Clear()
                        End If
                        dadGrid.Fill(dsGrid, "Client")
                        With frmViewGrid.DefInstance
                            .Grid_data.DataSource = dsGrid.Tables("Client")
                            .Grid_data.Refresh()
                            .Text = "Selected Client Entries .."
                            .Show()
                            Application.DoEvents()
                        End With
                    End If

                Case "Employee/Vendor"

                    ' The plain employee/vendor query runs only when neither group option is
                    ' checked. With either group option checked, the branch below runs the group
                    ' query sSQLEGID instead.
                    If Not (sSQLEV = "") And Not (OptEmpGrp.Checked) And Not (OptVenGrp.Checked) Then

                        cmdGrid.CommandText = sSQLEV
                        dadGrid.SelectCommand = cmdGrid
                        If Not (dsGrid.Tables("EmpVen") Is Nothing) Then
                            dsGrid.Tables("EmpVen").Clear()
                        End If
                        dadGrid.Fill(dsGrid, "EmpVen")
                        With frmViewGrid.DefInstance
                            .Grid_data.DataSource = dsGrid.Tables("EmpVen")
                            .Grid_data.Refresh()
                            .Text = "Selected Employee/Vendor Entries .."
                            .Show()
                            Application.DoEvents()
                        End With
                    ElseIf (OptEmpGrp.Checked Or OptVenGrp.Checked) And Not (sSQLEGID = "") Then

                        ' IndexOf is case-sensitive, so a filter written as lowercase "where" also
                        ' counts as absent. When there is no "WHERE", the field is overwritten
                        ' with the unfiltered EmployeeGroup select, and later clicks reuse that
                        ' string. The same fallback applies whether the employee group or the
                        ' vendor group option is checked.
                        iPos = sSQLEGID.IndexOf("WHERE")
                        If iPos < 0 Then
                            sSQLEGID = "SELECT EGID,EGName From EmployeeGroup"
                        End If
                        cmdGrid.CommandText = sSQLEGID
                        dadGrid.SelectCommand = cmdGrid
                        If Not (dsGrid.Tables("EmpVen") Is Nothing) Then
                            dsGrid.Tables("EmpVen").Clear()
                        End If
                        dadGrid.Fill(dsGrid, "EmpVen")
                        With frmViewGrid.DefInstance
                            .Grid_data.DataSource = dsGrid.Tables("EmpVen")
                            .Grid_data.Refresh()
                            .Text = "Selected Group Entries .."
                            .Show()
                            Application.DoEvents()
                        End With
                    Else
                        ' Reached when the needed query string is empty. That is either the list
                        ' query with no group option checked, or the group query with a group
                        ' option checked.
                        MessageBox.Show("Click on the Refresh button before viewing the records.", "Information", _
                                                                     MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If


                Case "Project List"

                    If Not sSQLPr = "" Then

                    cmdGrid.CommandText = sSQLPr
                    dadGrid.SelectCommand = cmdGrid
                    If Not (dsGrid.Tables("Project") Is Nothing) Then
                        dsGrid.Tables("Project").Clear()
                    End If
                    dadGrid.Fill(dsGrid, "Project")
                    With frmViewGrid.DefInstance
                        .Grid_data.DataSource = dsGrid.Tables("Project")
                        .Grid_data.Refresh()
                        .Text = "Selected Project Entries .."
                        .Show()
                        Application.DoEvents()
                        End With
                    End If

                Case "Project Control"

                    If Not sSQLPC = "" Then

                    cmdGrid.CommandText = sSQLPC
                    dadGrid.SelectCommand = cmdGrid
                    If Not (dsGrid.Tables("Projctn") Is Nothing) Then
                        dsGrid.Tables("Projctn").Clear()
                    End If
                    dadGrid.Fill(dsGrid, "Projctn")
                    With frmViewGrid.DefInstance
                        .Grid_data.DataSource = dsGrid.Tables("Projctn")
                        .Grid_data.Refresh()
                        .Text = "Selected Project Control Entries .."
                        .Show()
                        Application.DoEvents()
                        End With
                    End If

                Case "Terms"

                    If Not sSQLTR = "" Then

                    cmdGrid.CommandText = sSQLTR
                    dadGrid.SelectCommand = cmdGrid
                    If Not (dsGrid.Tables("Terms") Is Nothing) Then
                        dsGrid.Tables("Terms").Clear()
                    End If
                    dadGrid.Fill(dsGrid, "Terms")
                    With frmViewGrid.DefInstance
                        .Grid_data.DataSource = dsGrid.Tables("Terms")
                        .Grid_data.Refresh()
                        .Text = "Selected Terms Entries .."
                        .Show()
                        Application.DoEvents()
                        End With
                    End If

                Case "Activity Codes"
             
                    ' The activity list query is used only while the activity group option is
                    ' unchecked. Group rows go into a separate table, ACTGRP.
                    If Not (sSQLAc = "") And Not (optActiivtyGrp.Checked) Then

                        cmdGrid.CommandText = sSQLAc
                        dadGrid.SelectCommand = cmdGrid
                        If Not (dsGrid.Tables("Activity") Is Nothing) Then
                            dsGrid.Tables("Activity").Clear()
                        End If
                        dadGrid.Fill(dsGrid, "Activity")
                        With frmViewGrid.DefInstance
                            .Grid_data.DataSource = dsGrid.Tables("Activity")
                            .Grid_data.Refresh()
                            .Text = "Selected Activity Entries .."
                            .Show()
                            Application.DoEvents()
                        End With
                    ElseIf optActiivtyGrp.Checked And Not (sSQLAGID = "") Then

                        ' Same fallback as the employee groups: a group query without an uppercase
                        ' "WHERE" is replaced by the full ActivityGroup select, and the
                        ' replacement stays in sSQLAGID.
                        iPos = sSQLAGID.IndexOf("WHERE")
                        If iPos < 0 Then
                            sSQLAGID = "SELECT AGID,AGDesc From ActivityGroup"
                        End If
                        cmdGrid.CommandText = sSQLAGID
                        dadGrid.SelectCommand = cmdGrid
                        If Not (dsGrid.Tables("ACTGRP") Is Nothing) Then
                            dsGrid.Tables("ACTGRP").Clear()
                        End If
                        dadGrid.Fill(dsGrid, "ACTGRP")
                        With frmViewGrid.DefInstance
                            .Grid_data.DataSource = dsGrid.Tables("ACTGRP")
                            .Grid_data.Refresh()
                            .Text = "Selected Activity Group Entries .."
                            .Show()
                            Application.DoEvents()
                        End With
                    Else
                        MessageBox.Show("Click on the Refresh button before viewing the records", "Information", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Case "Expense Codes"

                    ' Mirrors the activity branch. The expense list runs unless the expense group
                    ' option is checked, in which case sSQLEXGID fills table EXPGRP.
                    If Not (sSQLEx = "") And Not (optExpenseGrp.Checked) Then

                        cmdGrid.CommandText = sSQLEx
                        dadGrid.SelectCommand = cmdGrid
                        If Not (dsGrid.Tables("Expense") Is Nothing) Then
                            dsGrid.Tables("Expense").Clear()
                        End If
                        dadGrid.Fill(dsGrid, "Expense")
                        With frmViewGrid.DefInstance
                            .Grid_data.DataSource = dsGrid.Tables("Expense")
                            .Grid_data.Refresh()
                            .Text = "Selected Expense Entries .."
                            .Show()
                            Application.DoEvents()
                        End With
                    ElseIf optExpenseGrp.Checked And Not (sSQLEXGID = "") Then

                        ' A group query without an uppercase "WHERE" becomes the full ExpenseGroup
                        ' select, and the replacement stays in sSQLEXGID.
                        iPos = sSQLEXGID.IndexOf("WHERE")
                        If iPos < 0 Then
                            sSQLEXGID = "SELECT XGID,XGName From ExpenseGroup"
                        End If
                        cmdGrid.CommandText = sSQLEXGID
                        dadGrid.SelectCommand = cmdGrid
                        If Not (dsGrid.Tables("EXPGRP") Is Nothing) Then
                            dsGrid.Tables("EXPGRP").Clear()
                        End If
                        dadGrid.Fill(dsGrid, "EXPGRP")
                        With frmViewGrid.DefInstance
                            .Grid_data.DataSource = dsGrid.Tables("EXPGRP")
                            .Grid_data.Refresh()
                            .Text = "Selected Expense Group Entries .."
                            .Show()
                            Application.DoEvents()
                        End With
                    Else
                        MessageBox.Show("Click on the Refresh button before viewing the records", "Information", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
            End Select
			' A minimized view window is restored first so that BringToFront leaves it visible.
			If frmViewGrid.DefInstance.WindowState = FormWindowState.Minimized Then
				frmViewGrid.DefInstance.WindowState = FormWindowState.Normal
			End If
			
			frmViewGrid.DefInstance.BringToFront()
			
			
		Catch objException As Exception
			
			' InStr returns a 1-based position, or 0 when the text is absent. With Option Strict
			' Off, the Or treats any nonzero position as True. So a connection-open failure, or
			' the exact message "Connection failure", is reported under a separate connect-error
			' caption.
			If InStr(objException.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or objException.Message = "Connection failure" Then 
				gp_ExceptionHandler(objException,False,"Connect Error...")
			Else
				gp_ExceptionHandler(objException,False,"BillQuick eTools 2008")
				
			End If
			
			
		Finally
			
			Cursor.Current = Cursors.Default
			
			oRow = Nothing
			
			cmdGrid.Dispose()
            cmdGrid = Nothing
            dsGrid.Dispose()
            dadGrid.Dispose()
			
			
		End Try
	End Sub
	
	''' <summary>
	''' Every move puts the form back at ll_frmLeft and ll_Top at its current size, so the user
	''' cannot drag it elsewhere. MyBase.OnMove is not called, so the Move event is not raised for
	''' this form. The form is disabled while SetBounds runs and re-enabled afterwards, and DoEvents
	''' then lets the repaint run.
	''' </summary>
	Protected Overrides Sub OnMove(ByVal e As EventArgs)
		
		Me.Enabled = False
		Me.SetBounds(ll_frmLeft, ll_Top, Me.Width, Me.Height)
		Me.Enabled = True
		Application.DoEvents()
	End Sub
	
	
	''' <summary>
	''' These Leave handlers set their own focus order: leaving the B option moves focus to NB, and
	''' leaving NB moves it to Both. The Expense options follow the same pattern.
	''' </summary>
	Private Sub OptActivityB_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptActivityB.Leave
		
		OptActivityNB.Focus()
		
	End Sub
	Private Sub OptActivityNB_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptActivityNB.Leave
		OptActivityBoth.Focus()
		
	End Sub
	Private Sub OptExpenseB_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptExpenseB.Leave
		OptExpenseNB.Focus()
		
	End Sub
	Private Sub OptExpenseNB_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptExpenseNB.Leave
		OptExpenseBoth.Focus()
		
	End Sub
	

	
	''' <summary>
	''' Each tab has a fixed topic number, which is passed to gp_ShowHelp with this form as the
	''' owner. The tabs are read through frmMainUpdate.DefInstance rather than Me. If none of the
	''' listed tabs is selected, no help opens.
	''' </summary>
	Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
		
		
		Try 
			
            If frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Employee/Vendor").Selected Then
                
                gp_ShowHelp((80 - 14), Me)
                
                
            ElseIf frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Client List").Selected Then
                
                gp_ShowHelp((80 - 70), Me)
                
                
            ElseIf frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Activity Codes").Selected Then
                
                gp_ShowHelp((80 - 69), Me)
                
                
            ElseIf frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Expense Codes").Selected Then
                
                gp_ShowHelp((80 - 68), Me)
                
                
            ElseIf frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Project List").Selected Then
                
                gp_ShowHelp((80 - 67), Me)
                
                
            ElseIf frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Project Control").Selected Then
                
                gp_ShowHelp((80 - 66), Me)
                
                
            ElseIf frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Terms").Selected Then
                
                gp_ShowHelp((80 - 10), Me)
                
                
            End If
        
		Catch objException As Exception
			
			' Any exception from the help call is passed to gp_ExceptionHandler with False as its
			' second argument, the same call style used by cmdView_Click.
			gp_ExceptionHandler(objException, False, "BillQuick eTools 2008")
			
			
		End Try
		
	End Sub
	
	Private Sub txt_To_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Txt_From.Validating, txt_To.Validating
		Dim txtTo As System.Windows.Forms.TextBox
		Dim vSplit() As String
		Dim i As Short
		txtTo = CType(sender, System.Windows.Forms.TextBox)
		If txtTo.TextLength > 0 Then
			vSplit = Split(txtTo.Text, ",")
			
			For i = 0 To UBound(vSplit)
				If gf_ValidateEmailAddress(vSplit(i)) = False Then
					MessageBox.Show("E-mail address must be in valid e-mail address format." & vbCrLf & "For example 'someone@company.example'", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
					txtTo.Select(0, txtTo.Text.Length)
					txtTo.Focus()
					Exit Sub
				End If
			Next i
		End If
	End Sub
	
	''' <summary>
	''' Column keys here match the employee list query. The ID column is as wide as the combo
	''' itself, and the name and title columns get fixed widths. The colour scheme is applied before
	''' the captions are set, and fp_SetGridlayout runs last.
	''' </summary>
	Private Sub cmbemployee1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbemployee1.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			
			.Columns("EmployeeID").Header.Caption = "ID"
			.Columns("EmployeeID").Width = cmbemployee1.Width
			
			.Columns("EmpFName").Header.Caption = "First Name"
			.Columns("EmpFName").Width = 100
			
			.Columns("EmpLName").Header.Caption = "Last Name"
			.Columns("EmpLName").Width = 100
			
			.Columns("EmpTitle").Header.Caption = "Title"
			.Columns("EmpTitle").Width = 90
			
			' IsSub is styled only when employees and vendors are listed together. Only that
			' option's own list selects this column, not the list filled at load, where "Both"
			' can be restored.
			If OptBothEmpVen.Checked AndAlso .Columns.Exists("IsSub") Then
				.Columns("IsSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
			End If
		End With
		fp_SetGridlayout(e)
		
	End Sub

    ''' <summary>
    ''' Which columns are set up depends on the option checked when the layout is built. Employee
    ''' and Both get the employee columns, and the employee group option gets EGID and EGName. With
    ''' any other option, only the colour scheme and fp_SetGridlayout are applied.
    ''' </summary>
    Private Sub cmbemployee2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbemployee2.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)
        If OptEmployee.Checked Or OptBothEmpVen.Checked Then

            With e.Layout.Bands(0)

                .Columns("EmployeeID").Header.Caption = "ID"
                .Columns("EmployeeID").Width = cmbemployee2.Width

                .Columns("EmpFName").Header.Caption = "First Name"
                .Columns("EmpFName").Width = 100

                .Columns("EmpLName").Header.Caption = "Last Name"
                .Columns("EmpLName").Width = 100

                .Columns("EmpTitle").Header.Caption = "Title"
                .Columns("EmpTitle").Width = 90

                ' IsSub is styled as a checkbox only when Both is checked and the bound list
                ' actually contains that column.
                If OptBothEmpVen.Checked AndAlso .Columns.Exists("IsSub") Then
                    .Columns("IsSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                End If
            End With
        ElseIf OptEmpGrp.Checked Then
            ' With the group option, the combo lists groups: the ID column gets a fixed 75 width
            ' instead of the combo width.
            With e.Layout.Bands(0)
                .Columns("EGID").Header.Caption = "ID"
                .Columns("EGID").Width = 75

                .Columns("EGName").Header.Caption = "Name"
                .Columns("EGName").Width = 100
            End With
        End If
        fp_SetGridlayout(e)

    End Sub

    ''' <summary>
    ''' The state combo has a single column, sized to the combo's own width so the drop-down has no
    ''' extra space.
    ''' </summary>
    Private Sub cmbstateemp1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbstateemp1.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			
			.Columns("EmpState").Header.Caption = "State"
			.Columns("EmpState").Width = cmbstateemp1.Width
			
		End With
		fp_SetGridlayout(e)
		
	End Sub

    ''' <summary>
    ''' Same single-column state layout as cmbstateemp1, sized to cmbstateemp2's width.
    ''' </summary>
    Private Sub cmbstateemp2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbstateemp2.InitializeLayout
		
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			
			.Columns("EmpState").Header.Caption = "State"
			.Columns("EmpState").Width = cmbstateemp2.Width
			
		End With
		fp_SetGridlayout(e)
		
	End Sub
End Class
