' Loads the lookup lists for paired filter drop-downs on an update form, sets how each drop-down
' shows its columns, and enables or disables filter panels as check boxes change.
' fp_combofilleUpdate runs a series of SELECTs over the shared connection in mdlGmain into one
' local DataSet and binds each result table to a "1" and "2" combo, so both combos of a pair show
' the same rows. When a bound combo builds its columns it raises InitializeLayout, and those
' handlers look columns up by the names the fill queries return. The check-box handlers switch
' controls on or off and set the isDirty flags, which other members of the form share.
Option Strict Off
Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmMainUpdate
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds every lookup list in a fixed order, one query at a time, through a single adapter.
	''' Between most queries only SelectCommand.CommandText changes; the adapter is recreated twice,
	''' where the next query is passed to its constructor instead. Each Fill adds a named table to
	''' dsCFill. If any query throws, control jumps to Catch, so the remaining combos in the
	''' sequence are left without a data source.
	''' </summary>
	Private Sub fp_combofilleUpdate()
		
        ' Holds every table this method creates; each table is keyed by a distinct name, so the
        ' fills do not overwrite one another.
        Dim dsCFill As DataSet = New DataSet
        Dim daCFill As OleDb.OleDbDataAdapter
		
		Try			
			' Only non-null, non-empty client states are listed, and DISTINCT gives each state
			' once.
			daCFill = New OleDb.OleDbDataAdapter("SELECT Distinct(ClientState) FROM Client WHERE ClientState IS NOT NULL AND ClientState<>''", mdlGmain.cnGlobal)
            ' If a table with this name already held rows, Fill would append to it, so an existing
            ' table is cleared first. The same guard comes before each Fill below.
            If Not dsCFill.Tables("rsClS_CFill") Is Nothing Then dsCFill.Tables("rsClS_CFill").Clear()
            daCFill.Fill(dsCFill, "rsClS_CFill")
            ' Both combos get the same DataTable object, so they list identical rows.
            cmbstatecl1.DataSource = dsCFill.Tables("rsClS_CFill")
            cmbstatecl2.DataSource = dsCFill.Tables("rsClS_CFill")
			' Lets the form repaint and handle pending messages between queries. Other event
			' handlers can therefore run while this method is still partway through its fills.
			System.Windows.Forms.Application.DoEvents()
			
            ' Reuses the adapter's existing SelectCommand and its connection, so only the SQL text
            ' changes.
            daCFill.SelectCommand.CommandText = "SELECT Client.ClientID,Client.ClientLName,Client.ClientFName,Client.ClientCompany FROM Client ORDER BY ClientID "
            If Not dsCFill.Tables("rsCl_CFill") Is Nothing Then dsCFill.Tables("rsCl_CFill").Clear()
            daCFill.Fill(dsCFill, "rsCl_CFill")
            cmbclient1.DataSource = dsCFill.Tables("rsCl_CFill")
            cmbclient2.DataSource = dsCFill.Tables("rsCl_CFill")
			System.Windows.Forms.Application.DoEvents()
			
            daCFill.SelectCommand.CommandText = "SELECT Activity.ActivityID,Activity.ActivityDescription FROM Activity ORDER By ActivityID"
            If Not dsCFill.Tables("rsAc_CFill") Is Nothing Then dsCFill.Tables("rsAc_CFill").Clear()
            daCFill.Fill(dsCFill, "rsAc_CFill")
            cmbActivity1.DataSource = dsCFill.Tables("rsAc_CFill")
            cmbActivity2.DataSource = dsCFill.Tables("rsAc_CFill")
			System.Windows.Forms.Application.DoEvents()
			
            daCFill.SelectCommand.CommandText = "SELECT Expense.ExpID,Expense.ExpDescription FROM Expense ORDER By ExpID"
			
			If Not dsCFill.Tables("rsEC_CFill") Is Nothing Then dsCFill.Tables("rsEC_CFill").Clear()
            daCFill.Fill(dsCFill, "rsEC_CFill")
            cmbexpense1.DataSource = dsCFill.Tables("rsEC_CFill")
            cmbexpense2.DataSource = dsCFill.Tables("rsEC_CFill")
			System.Windows.Forms.Application.DoEvents()
			
            daCFill.SelectCommand.CommandText = "SELECT Project.ProjectID,Project.ProjectName,Project.EmployeeID,Project.ClientID FROM Project ORDER By ProjectID"
            If Not dsCFill.Tables("rsPr_CFill") Is Nothing Then dsCFill.Tables("rsPr_CFill").Clear()
            daCFill.Fill(dsCFill, "rsPr_CFill")
            cmbproject1.DataSource = dsCFill.Tables("rsPr_CFill")
            cmbproject2.DataSource = dsCFill.Tables("rsPr_CFill")
			System.Windows.Forms.Application.DoEvents()
			
            ' The adapter is disposed here and a new one is built with the project-state query in
            ' its constructor. From here on, CommandText changes apply to this new adapter.
            daCFill.SelectCommand.Dispose()
            daCFill.Dispose()
            daCFill = New OleDb.OleDbDataAdapter("SELECT Distinct(ProjectState) FROM Project WHERE ProjectState IS NOT NULL AND ProjectState<>''", mdlGmain.cnGlobal)
            If Not dsCFill.Tables("rsPr1_CFill") Is Nothing Then dsCFill.Tables("rsPr1_CFill").Clear()
            daCFill.Fill(dsCFill, "rsPr1_CFill")
            cmbstate1.DataSource = dsCFill.Tables("rsPr1_CFill")
            cmbstate2.DataSource = dsCFill.Tables("rsPr1_CFill")
			System.Windows.Forms.Application.DoEvents()
			
            ' Same client columns as rsCl_CFill but filled into a separate table, so the cmbcid
            ' pair is bound apart from the cmbclient pair.
            daCFill.SelectCommand.CommandText = "SELECT Client.ClientID,Client.ClientLName,Client.ClientFName,Client.ClientCompany FROM Client ORDER BY ClientID;"
            If Not dsCFill.Tables("rsCl1_CFill") Is Nothing Then dsCFill.Tables("rsCl1_CFill").Clear()
            daCFill.Fill(dsCFill, "rsCl1_CFill")
            cmbcid1.DataSource = dsCFill.Tables("rsCl1_CFill")
            cmbcid2.DataSource = dsCFill.Tables("rsCl1_CFill")
			System.Windows.Forms.Application.DoEvents()
			
            ' Lists every employee for the cmbeid pair, with no IsSub condition.
            daCFill.SelectCommand.CommandText = "SELECT EmployeeID, EmpLName, EmpFName, EmpTitle FROM Employee ORDER BY EmployeeID;"
            If Not dsCFill.Tables("rsEmp1_CFill") Is Nothing Then dsCFill.Tables("rsEmp1_CFill").Clear()
            daCFill.Fill(dsCFill, "rsEmp1_CFill")
            cmbeid1.DataSource = dsCFill.Tables("rsEmp1_CFill")
            cmbeid2.DataSource = dsCFill.Tables("rsEmp1_CFill")
			
            ' The cmbemployee pair gets only employees whose IsSub is 0, while the cmbeid pair
            ' above lists all employees.
            daCFill.SelectCommand.CommandText = "SELECT EmployeeID, EmpLName, EmpFName, EmpTitle FROM Employee Where IsSub = 0 ORDER BY EmployeeID; "
            If Not dsCFill.Tables("rsEmpTab1_CFill") Is Nothing Then dsCFill.Tables("rsEmpTab1_CFill").Clear()
            daCFill.Fill(dsCFill, "rsEmpTab1_CFill")
            cmbemployee1.DataSource = dsCFill.Tables("rsEmpTab1_CFill")
            cmbemployee2.DataSource = dsCFill.Tables("rsEmpTab1_CFill")

            System.Windows.Forms.Application.DoEvents()
            daCFill.SelectCommand.Dispose()
            daCFill.Dispose()
            ' OptEmployee decides which employees the state list draws on: IsSub = 0 when it is
            ' checked, IsSub = -1 when it is not. For example, with the option unchecked, a state
            ' used only by IsSub = 0 employees does not appear. The choice is read once per call,
            ' so the list reflects the option as it stood when this ran.
            If OptEmployee.Checked = True Then
                daCFill = New OleDb.OleDbDataAdapter("SELECT Distinct(EmpState) FROM Employee WHERE EmpState IS NOT NULL AND EmpState<>''And IsSub=0", mdlGmain.cnGlobal)
            Else
                daCFill = New OleDb.OleDbDataAdapter("SELECT Distinct(EmpState) FROM Employee WHERE EmpState IS NOT NULL AND EmpState<>'' And IsSub=-1", mdlGmain.cnGlobal)
            End If
            If Not dsCFill.Tables("rsEmp_EFill") Is Nothing Then dsCFill.Tables("rsEmp_EFill").Clear()
            daCFill.Fill(dsCFill, "rsEmp_EFill")
            cmbstateemp1.DataSource = dsCFill.Tables("rsEmp_EFill")
            cmbstateemp2.DataSource = dsCFill.Tables("rsEmp_EFill")

            System.Windows.Forms.Application.DoEvents()

            ' Lists each ProjectID found in ProjectControl once, leaving out null and empty
            ' values.
            daCFill.SelectCommand.CommandText = "SELECT distinct(ProjectID) FROM ProjectControl Where ProjectID IS NOT NULL And ProjectID <> '';"
            If Not dsCFill.Tables("rsProjCtn_CFill") Is Nothing Then dsCFill.Tables("rsProjCtn_CFill").Clear()
            daCFill.Fill(dsCFill, "rsProjCtn_CFill")
            cmbProjctn1.DataSource = dsCFill.Tables("rsProjCtn_CFill")
            cmbProjctn2.DataSource = dsCFill.Tables("rsProjCtn_CFill")

            ' SELECT * takes whatever columns TermsTable has. The binding below expects columns
            ' named Name and TermID, and the list is sorted by name.
            daCFill.SelectCommand.CommandText = "SELECT * FROM TermsTable ORDER BY NAME;"
            If Not dsCFill.Tables("rsTerms_CFill") Is Nothing Then dsCFill.Tables("rsTerms_CFill").Clear()
            daCFill.Fill(dsCFill, "rsTerms_CFill")
            cmbTerms1.DataSource = dsCFill.Tables("rsTerms_CFill")
            ' Only the terms pair has DisplayMember and ValueMember set in this method. The combo
            ' shows the Name column and yields TermID as its value.
            cmbTerms1.DisplayMember = "Name"
            cmbTerms1.ValueMember = "TermID"

            cmbTerms2.DataSource = dsCFill.Tables("rsTerms_CFill")
            cmbTerms2.DisplayMember = "Name"
            cmbTerms2.ValueMember = "TermID"

		Catch excep As Exception
			' InStr returns a position, and Option Strict Off lets it be Or-ed with a Boolean. If
			' the marker text starts at position 5, 5 Or False gives 5, which counts as True. If
			' the marker is absent and the message differs, 0 Or False gives 0, which counts as
			' False. Connection failures get their own caption in the handler.
			If InStr(excep.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or excep.Message = "Connection failure" Then
				gp_ExceptionHandler(excep, False, "Connect Error...")
			Else
				gp_ExceptionHandler(excep, False, "BillQuick eTools 2008")
			End If
		Finally
			' Runs whether the fills succeed or fail, so both the adapter and the DataSet are
			' released on either path.
			System.Windows.Forms.Application.DoEvents()
            daCFill.Dispose()
            dsCFill.Dispose()
		End Try
	End Sub
	
	''' <summary>
	''' Applies the shared color scheme first and then names and sizes the single state column. Its
	''' width equals the combo's own width, so the drop-down column matches the box. The column name
	''' must match the fill query, because looking up a missing column key throws. fp_SetGridlayout
	''' runs last, after the column settings.
	''' </summary>
	Private Sub cmbstatecl1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbstatecl1.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ClientState").Header.Caption = "State"
			.Columns("ClientState").Width = cmbstatecl1.Width
		End With
		
		fp_SetGridlayout(e)
	End Sub
	
	Private Sub cmbstatecl2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbstatecl2.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ClientState").Header.Caption = "State"
			.Columns("ClientState").Width = cmbstatecl2.Width
		End With
		
        fp_SetGridlayout(e)
	End Sub
	
	''' <summary>
	''' The ID column takes the combo's width and the description column is fixed at 180, so the
	''' open list is wider than the combo itself.
	''' </summary>
	Private Sub cmbActivity1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbActivity1.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ActivityID").Header.Caption = "ID"
			.Columns("ActivityID").Width = cmbActivity1.Width
			.Columns("ActivityDescription").Header.Caption = "Description"
			.Columns("ActivityDescription").Width = 180
		End With
		
        fp_SetGridlayout(e)
	End Sub
	
	''' <summary>
	''' Mirror of the cmbActivity1 handler, sized from cmbActivity2's own width.
	''' </summary>
	Private Sub cmbActivity2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbActivity2.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ActivityID").Header.Caption = "ID"
			.Columns("ActivityID").Width = cmbActivity2.Width
			.Columns("ActivityDescription").Header.Caption = "Description"
			.Columns("ActivityDescription").Width = 180
		End With
		
        fp_SetGridlayout(e)
	End Sub
	
	''' <summary>
	''' Same layout as the activity pair but for the expense columns ExpID and ExpDescription.
	''' </summary>
	Private Sub cmbexpense1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbexpense1.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ExpID").Header.Caption = "ID"
			.Columns("ExpID").Width = cmbexpense1.Width
			.Columns("ExpDescription").Header.Caption = "Description"
			.Columns("ExpDescription").Width = 180
		End With
		
        fp_SetGridlayout(e)
	End Sub
	
	Private Sub cmbexpense2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbexpense2.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ExpID").Header.Caption = "ID"
			.Columns("ExpID").Width = cmbexpense2.Width
			.Columns("ExpDescription").Header.Caption = "Description"
			.Columns("ExpDescription").Width = 180
		End With
		
        fp_SetGridlayout(e)
	End Sub
	
	''' <summary>
	''' The ID column matches the combo width, and the name and company columns are 70 each. The
	''' column keys must stay in step with the client query in fp_combofilleUpdate.
	''' </summary>
	Private Sub cmbclient1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbclient1.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ClientID").Header.Caption = "ID"
			.Columns("ClientID").Width = cmbclient1.Width
			.Columns("ClientFName").Header.Caption = "First Name"
			.Columns("ClientFName").Width = 70
			.Columns("ClientLName").Header.Caption = "Last Name"
			.Columns("ClientLName").Width = 70
			.Columns("ClientCompany").Header.Caption = "Company"
			.Columns("ClientCompany").Width = 70
		End With
		
        fp_SetGridlayout(e)
	End Sub
	
	Private Sub cmbclient2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbclient2.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ClientID").Header.Caption = "ID"
			.Columns("ClientID").Width = cmbclient2.Width
			.Columns("ClientFName").Header.Caption = "First Name"
			.Columns("ClientFName").Width = 70
			.Columns("ClientLName").Header.Caption = "Last Name"
			.Columns("ClientLName").Width = 70
			.Columns("ClientCompany").Header.Caption = "Company"
			.Columns("ClientCompany").Width = 70
		End With
		
        fp_SetGridlayout(e)
	End Sub
	
	''' <summary>
	''' The captions come from the first entry of the custom label arrays, so users see their own
	''' terms. For example, if gs_Project_CusLabels(0) is "Job", the headers read "Job ID" and "Job
	''' Name". The manager and client ID columns are fixed at 90.
	''' </summary>
	Private Sub cmbproject1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbproject1.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
			.Columns("ProjectID").Width = cmbproject1.Width
			.Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
			.Columns("ProjectName").Width = 180
			.Columns("EmployeeID").Header.Caption = "Manager ID"
			.Columns("EmployeeID").Width = 90
			.Columns("ClientID").Header.Caption = gs_Client_CusLabels(0) & " ID"
			.Columns("ClientID").Width = 90
		End With
		
        fp_SetGridlayout(e)
	End Sub
	
	Private Sub cmbproject2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbproject2.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
			.Columns("ProjectID").Width = cmbproject2.Width
			.Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
			.Columns("ProjectName").Width = 180
			.Columns("EmployeeID").Header.Caption = "Manager ID"
			.Columns("EmployeeID").Width = 90
			.Columns("ClientID").Header.Caption = gs_Client_CusLabels(0) & " ID"
			.Columns("ClientID").Width = 90
		End With
		
        fp_SetGridlayout(e)
	End Sub
	
	''' <summary>
	''' Project-state pair: one column, captioned "State", sized to the combo.
	''' </summary>
	Private Sub cmbstate1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbstate1.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ProjectState").Header.Caption = "State"
			.Columns("ProjectState").Width = cmbstate1.Width
		End With
		
        fp_SetGridlayout(e)
	End Sub
	
	Private Sub cmbstate2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbstate2.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ProjectState").Header.Caption = "State"
			.Columns("ProjectState").Width = cmbstate2.Width
		End With

        fp_SetGridlayout(e)
	End Sub
	
	
	''' <summary>
	''' Same client columns as the cmbclient pair, but the name and company columns are wider, at
	''' 100 each.
	''' </summary>
	Private Sub cmbcid1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbcid1.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ClientID").Header.Caption = "ID"
			.Columns("ClientID").Width = cmbcid1.Width
			.Columns("ClientFName").Header.Caption = "First Name"
			.Columns("ClientFName").Width = 100
			.Columns("ClientLName").Header.Caption = "Last Name"
			.Columns("ClientLName").Width = 100
			.Columns("ClientCompany").Header.Caption = "Company"
			.Columns("ClientCompany").Width = 100
        End With

        fp_SetGridlayout(e)
	End Sub
	
	Private Sub cmbcid2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbcid2.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("ClientID").Header.Caption = "ID"
			.Columns("ClientID").Width = cmbcid2.Width
			.Columns("ClientFName").Header.Caption = "First Name"
			.Columns("ClientFName").Width = 100
			.Columns("ClientLName").Header.Caption = "Last Name"
			.Columns("ClientLName").Width = 100
			.Columns("ClientCompany").Header.Caption = "Company"
			.Columns("ClientCompany").Width = 100
		End With

        fp_SetGridlayout(e)
	End Sub
	
	
	''' <summary>
	''' Employee ID pair: the ID column matches the combo width, the names are 100 wide and the
	''' title is 90. The column keys must match the employee query.
	''' </summary>
	Private Sub cmbeid1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbeid1.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("EmployeeID").Header.Caption = "ID"
			.Columns("EmployeeID").Width = cmbeid1.Width
			.Columns("EmpFName").Header.Caption = "First Name"
			.Columns("EmpFName").Width = 100
			.Columns("EmpLName").Header.Caption = "Last Name"
			.Columns("EmpLName").Width = 100
			.Columns("EmpTitle").Header.Caption = "Title"
			.Columns("EmpTitle").Width = 90
        End With

        fp_SetGridlayout(e)
	End Sub
	
	Private Sub cmbeid2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbeid2.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10)
		With e.Layout.Bands(0)
			.Columns("EmployeeID").Header.Caption = "ID"
			.Columns("EmployeeID").Width = cmbeid2.Width
			.Columns("EmpFName").Header.Caption = "First Name"
			.Columns("EmpFName").Width = 100
			.Columns("EmpLName").Header.Caption = "Last Name"
			.Columns("EmpLName").Width = 100
			.Columns("EmpTitle").Header.Caption = "Title"
			.Columns("EmpTitle").Width = 90
		End With

        fp_SetGridlayout(e)
	End Sub
	
	''' <summary>
	''' Checking the box disables the client filter frames, the address option and the View button;
	''' unchecking re-enables them. The label gets the same text in both branches. isDirtyClient is
	''' set on every click, checked or not.
	''' </summary>
	Private Sub ChkClient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkClient.Click
        If ChkClient.CheckState = CheckState.Checked Then
            cmdView.Enabled = False
            Frcl1.Enabled = False
            Frcl2.Enabled = False
            Frcl3.Enabled = False
            ChkClientAddress.Enabled = False
            GroupBox5.Enabled = False
            lblClient.Text = " Selected Records ="
        Else
            cmdView.Enabled = True
            Frcl1.Enabled = True
            Frcl2.Enabled = True
            Frcl3.Enabled = True
            ChkClientAddress.Enabled = True
            GroupBox5.Enabled = True
            lblClient.Text = " Selected Records ="
        End If
        isDirtyClient = True
	End Sub
	
	''' <summary>
	''' Does not change any control state; it only sets the dirty flag.
	''' </summary>
	Private Sub ChkClientAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkClientAddress.Click
        ' The box changes the columns that the client query selects.
        isDirtyClient = True
	End Sub
	
	''' <summary>
	''' Checked disables all seven project filter frames, the multi-project text box and View;
	''' unchecked re-enables them. Only the checked branch rewrites LblProject, so unchecking leaves
	''' its text as it was.
	''' </summary>
	Private Sub ChkProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkProject.Click
        If ChkProject.CheckState = CheckState.Checked Then
            cmdView.Enabled = False
            Frpr1.Enabled = False
            Frpr2.Enabled = False
            Frpr3.Enabled = False
            Frpr4.Enabled = False
            Frpr5.Enabled = False
            Frpr6.Enabled = False
            Frpr7.Enabled = False
            txtCurMulProj.Enabled = False
            LblProject.Text = " Records Selected = "
        Else
            cmdView.Enabled = True
            Frpr1.Enabled = True
            Frpr2.Enabled = True
            Frpr3.Enabled = True
            Frpr4.Enabled = True
            Frpr5.Enabled = True
            Frpr6.Enabled = True
            Frpr7.Enabled = True
            txtCurMulProj.Enabled = True
        End If
        isDirtyProject = True
	End Sub
	
	''' <summary>
	''' Behaves in two modes, chosen by optExpenseGrp. In group mode only FrEC3, GroupBox2 and the
	''' multi-expense box toggle, while View and the label are left alone. Otherwise FrEC1, FrEC2
	''' and View also toggle, and the label text is set only when the box is checked. isDirtyExpense
	''' is set in every case.
	''' </summary>
	Private Sub ChkExpense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkExpense.Click
        If optExpenseGrp.Checked = True Then
            If ChkExpense.CheckState = CheckState.Checked Then
                FrEC3.Enabled = False
                GroupBox2.Enabled = False
                txtCurMulExp.Enabled = False
            Else
                FrEC3.Enabled = True
                GroupBox2.Enabled = True
                txtCurMulExp.Enabled = True
            End If
        Else
            If ChkExpense.CheckState = CheckState.Checked Then
                LblExpense.Text = " Selected Records ="
                FrEC1.Enabled = False
                FrEC2.Enabled = False
                GroupBox2.Enabled = False
                cmdView.Enabled = False
                txtCurMulExp.Enabled = False
            Else
                FrEC1.Enabled = True
                FrEC2.Enabled = True
                GroupBox2.Enabled = True
                cmdView.Enabled = True
                txtCurMulExp.Enabled = True
            End If
        End If
        isDirtyExpense = True
    End Sub

    ''' <summary>
    ''' Same two-mode pattern as the expense handler, chosen here by optActiivtyGrp. Group mode
    ''' toggles FrAC3; otherwise FrAC1, FrAC2 and View toggle, and the label changes only on check.
    ''' </summary>
    Private Sub ChkActivity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkActivity.Click
        If optActiivtyGrp.Checked = True Then
            If ChkActivity.CheckState = CheckState.Checked Then
                FrAC3.Enabled = False
                GroupBox3.Enabled = False
                txtCurMulAct.Enabled = False
            Else
                FrAC3.Enabled = True
                GroupBox3.Enabled = True
                txtCurMulAct.Enabled = True
            End If
        Else
            If ChkActivity.CheckState = CheckState.Checked Then
                FrAC1.Enabled = False
                FrAC2.Enabled = False
                LblActivity.Text = "Selected Records ="
                cmdView.Enabled = False
                GroupBox3.Enabled = False
                txtCurMulAct.Enabled = False
            Else
                FrAC1.Enabled = True
                FrAC2.Enabled = True
                cmdView.Enabled = True
                GroupBox3.Enabled = True
                txtCurMulAct.Enabled = True
            End If
        End If
        isDirtyActivity = True
    End Sub

    ''' <summary>
    ''' On leaving the first client combo, every single quote is stripped from its text. If the
    ''' second combo is blank, it receives the trimmed value and OptFromClient is selected. For
    ''' example, "O'Brien " becomes "OBrien " in cmbclient1, and cmbclient2 gets "OBrien". The first
    ''' combo's text itself is not trimmed.
    ''' </summary>
    Private Sub cmbclient1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbclient1.Leave
        cmbclient1.Text = cmbclient1.Text.Replace("'", "")
        If cmbclient1.Text.Trim() <> "" And cmbclient2.Text.Trim() = "" Then
            cmbclient2.Text = cmbclient1.Text.Trim()
            OptFromClient.Checked = True
        End If
    End Sub

End Class
