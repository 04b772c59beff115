' Lets the user filter unposted expense log entries by date, employee, project, expense code and
' flag checkboxes, preview the matching rows in a grid, and then send them by email or only save
' them. Load fills the three pairs of range combos from one shared DataSet and restores the last
' filter from the registry, and Closing writes that filter back. cmdRefresh_Click builds the
' filter into the global gs_sSQLExp string, which cmdView_Click later runs again to fill the
' preview grid. cmdSend_Click hands this form to gp_CreateExp and can then offer to send data from
' the time-entry and update forms when they are open and use the same To address. Apostrophes are
' stripped from the combo text on Leave, and fp_SqlText doubles any that remain before text goes
' into the SQL.
Option Explicit On 

Imports System
Imports System.Drawing
Imports System.Console
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.OleDb.OleDbConnection
Imports System.Data.OleDb.OleDbDataReader
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinTabControl

Public Class frmMainExpense
	''' <summary>
	''' One adapter reused by fp_combofill and cmdView_Click. Each of them replaces it with a new
	''' instance before use.
	''' </summary>
	Dim CmbAdapterExpense As OleDbDataAdapter
	''' <summary>
	''' Holds the Employee, Project and Expense tables that the combos bind to, plus the ExpenseLog
	''' table shown in the preview grid. Each table is cleared before it is filled again.
	''' </summary>
	Dim f_dsCombosExpense As New DataSet
    ''' <summary>
    ''' Single shared instance handed out by DefInstance. Closing sets it to Nothing so that the
    ''' next access builds a fresh form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmMainExpense
    ''' <summary>
    ''' Stays True only while DefInstance runs the constructor.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Returns the shared form. It builds a new one when none exists yet or the last one has been
    ''' disposed, so callers never get a closed form back.
    ''' </summary>
    Public Shared Property DefInstance() As frmMainExpense
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMainExpense()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMainExpense)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#Region "Form Events ....."
    ''' <summary>
    ''' Reports usage to the global instrumentation object, if one exists, when the form starts
    ''' closing.
    ''' </summary>
    Private Sub frmMainExpense_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If objBQInstrumentGlobal IsNot Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)
    End Sub
	''' <summary>
	''' Shows a wait cursor, sets today as both default dates and disables Send and View. It
	''' restores the saved filter only if the checkbox setting is "1", falls back to the GENERAL
	''' section for the To and From addresses, then fills the combos and applies custom labels. Any
	''' exception goes to the common handler, and the cursor is reset in Finally.
	''' </summary>
	Private Sub frmMainExpense_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '*****Get information for loading the combo boxes
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Global flag that the time-entry form and cmdSend_Click use to tell whether this form
            ' is open.
            IsLoaded_frmMainExpense = True
            cmdSend.Enabled = False
            cmdView.Enabled = False
            cmbDate1.Value = Now.Date
            cmbDate2.Value = Now.Date
            Dim sTemp As String = gf_GetRegSetting(gs_BQKey, Me.Name, "chkSaveEmailAddress", "")
            ' Closing saves CheckState as a number, so a checked box is stored as "1" and Val
            ' gives 1, which ticks the box.
            chkSaveEmailAddress.Checked = Not Val(sTemp) = 0
            ' Only an exact "1" restores the rest. Any other non-zero value ticks the box but
            ' leaves the fields at their defaults.
            If sTemp.Trim = "1" Then
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "txt_To", "")
                txt_To.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "Txt_From", "")
                Txt_From.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "Txt_Subj", "")
                If sTemp <> "" Then Txt_Subj.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "optAllEmp", "")
                ' Option buttons are saved as "True" or "False" and checkboxes as "0" or "1".
                ' CBool accepts both forms, so "1" and "True" each give a checked control.
                If sTemp <> "" Then optAllEmp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "optFromEmp", "")
                If sTemp <> "" Then optFromEmp.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbEmp1", "")
                If sTemp <> "" Then cmbEmp1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbEmp2", "")
                If sTemp <> "" Then cmbEmp2.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "optAllProj", "")
                If sTemp <> "" Then optAllProj.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "optFromProj", "")
                If sTemp <> "" Then optFromProj.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbProj1", "")
                If sTemp <> "" Then cmbProj1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbProj2", "")
                If sTemp <> "" Then cmbProj2.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "optAllActivity", "")
                ' The registry names still say Activity, but these values drive the expense-code
                ' controls. Closing writes the same names, so the two must change together.
                If sTemp <> "" Then optAllExpense.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "optFromActivity", "")
                If sTemp <> "" Then optFromExpense.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbActivity1", "")
                If sTemp <> "" Then cmbExpense1.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbActivity2", "")
                If sTemp <> "" Then cmbExpense2.Text = sTemp
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "chkBillable", "")
                If sTemp <> "" Then chkBillable.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "chkFlag1", "")
                If sTemp <> "" Then chkFlag1.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "chkFlag2", "")
                If sTemp <> "" Then chkFlag2.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "chkFlag3", "")
                If sTemp <> "" Then chkFlag3.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "chkMemo", "")
                If sTemp <> "" Then chkMemo.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "optAllDate", "")
                If sTemp <> "" Then optAllDate.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "optFromDate", "")
                If sTemp <> "" Then optFromDate.Checked = CBool(sTemp)
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbDate1", "")
                If Not sTemp = "" Then
                    ' The date is stored by MakeUSDATE in month/day/year order. Part 0 is the
                    ' month, part 1 is the day and part 2 is the year, and DateSerial takes them
                    ' as year, month, day.
                    Dim dt() As String = sTemp.Split("/")
                    Dim cdt As Date
                    cdt = DateSerial(Integer.Parse(dt(2)), Integer.Parse(dt(0)), Integer.Parse(dt(1)))
                    cmbDate1.Value = cdt
                End If
                sTemp = gf_GetRegSetting(gs_BQKey, Me.Name, "cmbDate2", "")
                If Not sTemp = "" Then
                    Dim dt() As String = sTemp.Split("/")
                    Dim cdt As Date
                    cdt = DateSerial(Integer.Parse(dt(2)), Integer.Parse(dt(0)), Integer.Parse(dt(1)))
                    cmbDate2.Value = cdt
                End If
            End If
            ' The per-form address wins. The GENERAL section value is used only when the box is
            ' still empty after the restore.
            If txt_To.Text = "" Then
                txt_To.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtSSendTo", "")
            End If
            If Txt_From.Text = "" Then
                Txt_From.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtSSendFrom", "")
            End If
            ' Must run after the restore above, because binding a data source to a combo can
            ' change its text.
            fp_combofill()
            Me.Top = 0
            Me.Left = 0
            fp_CustomLabelsOnMainExpenseLoad()
            ' Paths longer than 70 characters are shortened to their first 17 characters, then
            ' "...", then the part from the last slash or backslash on. For example, an
            ' 80-character path ending in \data.mdb shows as 17 characters, "...", then \data.mdb.
            If gs_DBDir.Length > 70 Then frmNavigator.DefInstance.StatusStrip1.Items.Item(0).Text = "Send Expenses (" & gs_DBDir.Substring(0, 17) & "..." & gs_DBDir.Substring(gs_DBDir.LastIndexOfAny("\/".ToCharArray)) & ")" Else frmNavigator.DefInstance.StatusStrip1.Items.Item(0).Text = "Send Expenses (" & gs_DBDir & ")"

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        Finally
            Cursor.Current = Cursors.Default
        End Try
        If objBQInstrumentGlobal IsNot Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)
    End Sub
    ''' <summary>
    ''' Saves the window position only in the Normal state, and saves State 2 for a maximized
    ''' window. It saves the checkbox, and when the box is ticked it saves every filter field under
    ''' the same names that Load reads. Finally clears the shared instance and returns focus and the
    ''' status text to the navigator, even if saving failed.
    ''' </summary>
    Private Sub frmMainExpense_Closing(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            IsLoaded_frmMainExpense = False
            Dim sSubKey, sValue As String
            If Me.WindowState = FormWindowState.Normal Then
                sSubKey = "Top" : sValue = CStr(Me.Top) : gf_SaveRegSetting(gs_BQKey, Me.Name, sSubKey, sValue) : Me.Top = CInt(sValue)
                sSubKey = "Height" : sValue = CStr(Me.Height) : gf_SaveRegSetting(gs_BQKey, Me.Name, sSubKey, sValue) : Me.Height = CInt(sValue)
                sSubKey = "Width" : sValue = CStr(Me.Width) : gf_SaveRegSetting(gs_BQKey, Me.Name, sSubKey, sValue) : Me.Width = CInt(sValue)
                sSubKey = "Left" : sValue = CStr(Me.Left) : gf_SaveRegSetting(gs_BQKey, Me.Name, sSubKey, sValue) : Me.Left = CInt(sValue)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "State", "0")
            End If
            If Me.WindowState = FormWindowState.Maximized Then
                gf_SaveRegSetting(gs_BQKey, Me.Name, "State", "2")
            End If
            ' CheckState is written as a number (0 unchecked, 1 checked), which is the value Load
            ' tests for "1".
            gf_SaveRegSetting(gs_BQKey, Me.Name, "chkSaveEmailAddress", CStr(chkSaveEmailAddress.CheckState))
            If chkSaveEmailAddress.Checked Then
                gf_SaveRegSetting(gs_BQKey, Me.Name, "txt_To", txt_To.Text)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Txt_From", Txt_From.Text)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Txt_Subj", Txt_Subj.Text)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "optAllDate", CStr(optAllDate.Checked))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "optFromDate", CStr(optFromDate.Checked))
                ' Written in month/day/year order so that Load's Split and DateSerial can read it
                ' back whatever the regional settings are.
                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbDate1", MakeUSDATE(cmbDate1.Value.Date))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbDate2", MakeUSDATE(cmbDate2.Value.Date))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "optAllEmp", CStr(optAllEmp.Checked))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "optFromEmp", CStr(optFromEmp.Checked))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbEmp1", cmbEmp1.Text)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbEmp2", cmbEmp2.Text)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "optAllProj", CStr(optAllProj.Checked))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "optFromProj", CStr(optFromProj.Checked))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbProj1", cmbProj1.Text)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbProj2", cmbProj2.Text)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "optAllActivity", CStr(optAllExpense.Checked))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "optFromActivity", CStr(optFromExpense.Checked))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbActivity1", cmbExpense1.Text)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "cmbActivity2", cmbExpense2.Text)
                gf_SaveRegSetting(gs_BQKey, Me.Name, "chkBillable", CStr(chkBillable.CheckState))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "chkFlag1", CStr(chkFlag1.CheckState))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "chkFlag2", CStr(chkFlag2.CheckState))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "chkFlag3", CStr(chkFlag3.CheckState))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "chkMemo", CStr(chkMemo.CheckState))
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        Finally
            ' Clearing the shared instance makes the next DefInstance call build a new form
            ' instead of returning this closing one.
            DefInstance = Nothing
            frmNavigator.DefInstance.Focus()
            frmNavigator.DefInstance.StatusStrip1.Items.Item(0).Text = "eTools Navigation Screen"
        End Try
        If objBQInstrumentGlobal IsNot Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)
    End Sub
#End Region
    ''' <summary>
    ''' Switches between send and save-only modes. Save-only disables the email fields and changes
    ''' the button caption and icon. The old button image is disposed only after the new one is
    ''' assigned, which frees the image file and its resources without leaving the button with a
    ''' disposed image.
    ''' </summary>
    Private Sub chkSkipEmail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSkipEmail.Click
        Try
            Dim oldImage As Image = cmdSend.Image
            If chkSkipEmail.Checked Then
                txt_To.Enabled = False
                Txt_From.Enabled = False
                Txt_Subj.Enabled = False
                chkSaveEmailAddress.Enabled = False
                cmdSend.Text = "&Save"
                cmdSend.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "save.gif"))
            Else
                txt_To.Enabled = True
                Txt_From.Enabled = True
                Txt_Subj.Enabled = True
                chkSaveEmailAddress.Enabled = True
                cmdSend.Text = "&Send"
                cmdSend.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "email.gif"))
            End If
            If oldImage IsNot Nothing Then oldImage.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try
    End Sub
    ''' <summary>
    ''' Closes this form and also the time-entry form if it is open. Errors are ignored here.
    ''' </summary>
    Private Sub cmdclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdclose.Click
        Try
            Me.Close()
            IsLoaded_frmMainExpense = False
            If IsLoaded_frmMainTime Then frmMaintime.DefInstance.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs three queries through one command and one adapter, and each pair of range combos shares
    ''' the same DataTable. A table is cleared before each Fill so that calling this again does not
    ''' add rows on top of the old ones. Connection failures are reported under a separate caption.
    ''' The command, DataSet and adapter are disposed in Finally.
    ''' </summary>
    Private Sub fp_combofill()
        Dim cmdCommand As OleDbCommand = New OleDbCommand
        CmbAdapterExpense = New OleDbDataAdapter
        Try
            Dim sSQL As String
            With cmdCommand
                .CommandType = CommandType.Text
                ' Uses the program-wide connection cnGlobal. The adapter opens and closes it
                ' around Fill when it is closed.
                .Connection = cnGlobal
            End With
            ' The column order matters: MnuExpense_ToolClick sorts employees by column index, and
            ' index 2 is EmpFName.
            sSQL = "SELECT EmployeeID, EmpLName, EmpFName, EmpTitle FROM Employee ORDER BY Employeeid;"
            cmdCommand.CommandText = sSQL
            CmbAdapterExpense.SelectCommand = cmdCommand
            If Not f_dsCombosExpense.Tables("Employee") Is Nothing Then
                f_dsCombosExpense.Tables("Employee").Clear()
            End If
            CmbAdapterExpense.Fill(f_dsCombosExpense, "Employee")
            cmbEmp1.DataSource = f_dsCombosExpense.Tables("Employee")
            cmbEmp2.DataSource = f_dsCombosExpense.Tables("Employee")
            ' Lets the UI repaint between the three queries.
            Application.DoEvents()
            sSQL = "SELECT ProjectID,ProjectName FROM Project ORDER BY ProjectID;"
            cmdCommand.CommandText = sSQL
            CmbAdapterExpense.SelectCommand = cmdCommand
            If Not f_dsCombosExpense.Tables("Project") Is Nothing Then
                f_dsCombosExpense.Tables("Project").Clear()
            End If
            CmbAdapterExpense.Fill(f_dsCombosExpense, "Project")
            cmbProj1.DataSource = f_dsCombosExpense.Tables("Project")
            cmbProj2.DataSource = f_dsCombosExpense.Tables("Project")
            Application.DoEvents()
            sSQL = "SELECT ExpID,ExpDescription FROM Expense ORDER BY ExpID;"
            cmdCommand.CommandText = sSQL
            CmbAdapterExpense.SelectCommand = cmdCommand
            If Not f_dsCombosExpense.Tables("Expense") Is Nothing Then
                f_dsCombosExpense.Tables("Expense").Clear()
            End If
            CmbAdapterExpense.Fill(f_dsCombosExpense, "Expense")
            cmbExpense1.DataSource = f_dsCombosExpense.Tables("Expense")
            cmbExpense2.DataSource = f_dsCombosExpense.Tables("Expense")
        Catch ex As Exception
            If InStr(ex.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or ex.Message = "Connection failure" Then
                gp_ExceptionHandler(ex, False, "Connect Error...")
            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            End If
        Finally
            cmdCommand.Dispose()
            f_dsCombosExpense.Dispose()
            CmbAdapterExpense.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sets the range option only when both employee combos have text, and otherwise selects all
    ''' employees. For example, if cmbEmp1 is "E1" and cmbEmp2 is blank, the filter becomes All.
    ''' </summary>
    Private Sub cmbEmp1_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbEmp1.AfterCloseUp
        Try
            optFromEmp.Checked = True
            If cmbEmp1.Text.Trim.Length = 0 Or cmbEmp2.Text.Trim.Length = 0 Then optAllEmp.Checked = True
            If cmbEmp1.Text.Trim.Length <> 0 And cmbEmp2.Text.Trim.Length <> 0 Then optFromEmp.Checked = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the first combo, this selects All only when both boxes are blank. If either box has
    ''' text, the From option stays selected.
    ''' </summary>
    Private Sub cmbEmp2_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbEmp2.AfterCloseUp
        Try
            optFromEmp.Checked = True
            If cmbEmp1.Text.Trim.Length = 0 And cmbEmp2.Text.Trim.Length = 0 Then optAllEmp.Checked = True : Exit Sub
            optFromEmp.Checked = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub
    ''' <summary>
    ''' Same rule as the employee pair: the range is used only when both expense-code combos have
    ''' text, otherwise All.
    ''' </summary>
    Private Sub cmbExpense1_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbExpense1.AfterCloseUp
        Try
            optFromExpense.Checked = True
            If cmbExpense1.Text.Trim.Length = 0 Or cmbExpense2.Text.Trim.Length = 0 Then optAllExpense.Checked = True
            If cmbExpense1.Text.Trim.Length <> 0 And cmbExpense2.Text.Trim.Length <> 0 Then optFromExpense.Checked = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub
    ''' <summary>
    ''' Selects All only when both expense-code combos are blank. Otherwise the From option stays
    ''' selected.
    ''' </summary>
    Private Sub cmbExpense2_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbExpense2.AfterCloseUp
        Try
            optFromExpense.Checked = True
            If cmbExpense1.Text.Trim.Length = 0 And cmbExpense2.Text.Trim.Length = 0 Then optAllExpense.Checked = True : Exit Sub
            optFromExpense.Checked = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub
    ''' <summary>
    ''' Same rule as the employee pair: the range is used only when both project combos have text,
    ''' otherwise All.
    ''' </summary>
    Private Sub cmbProj1_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbProj1.AfterCloseUp
        Try
            optFromProj.Checked = True
            If cmbProj1.Text.Trim.Length = 0 Or cmbProj2.Text.Trim.Length = 0 Then optAllProj.Checked = True
            If cmbProj1.Text.Trim.Length <> 0 And cmbProj2.Text.Trim.Length <> 0 Then optFromProj.Checked = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub
    ''' <summary>
    ''' Selects All only when both project combos are blank. Otherwise the From option stays
    ''' selected.
    ''' </summary>
    Private Sub cmbProj2_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbProj2.AfterCloseUp
        Try
            optFromProj.Checked = True
            If cmbProj1.Text.Trim.Length = 0 And cmbProj2.Text.Trim.Length = 0 Then optAllProj.Checked = True : Exit Sub
            optFromProj.Checked = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub
    ''' <summary>
    ''' Applies the shared colour scheme, renames the headers and makes the ID column as wide as the
    ''' combo itself. The name and title columns are fixed at 90 pixels. The column keys must match
    ''' the fields in fp_combofill's employee query.
    ''' </summary>
    Private Sub cmbEmp1_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmp1.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)
        With e.Layout.Bands(0)
            .Columns("EmployeeID").Header.Caption = "ID"
            .Columns("EmployeeID").Width = cmbEmp1.Width
            .Columns("EmpFName").Header.Caption = "First Name"
            .Columns("EmpFName").Width = 90
            .Columns("EmpLName").Header.Caption = "Last Name"
            .Columns("EmpLName").Width = 90
            .Columns("EmpTitle").Header.Caption = "Title"
            .Columns("EmpTitle").Width = 90
        End With
        fp_SetGridlayout(e)
    End Sub
    Private Sub cmbEmp2_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmp2.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)
        With e.Layout.Bands(0)
            .Columns("EmployeeID").Header.Caption = "ID"
            .Columns("EmployeeID").Width = cmbEmp2.Width
            .Columns("EmpFName").Header.Caption = "First Name"
            .Columns("EmpFName").Width = 90
            .Columns("EmpLName").Header.Caption = "Last Name"
            .Columns("EmpLName").Width = 90
            .Columns("EmpTitle").Header.Caption = "Title"
            .Columns("EmpTitle").Width = 90
        End With
        fp_SetGridlayout(e)
    End Sub
    ''' <summary>
    ''' The ID column matches the combo width and the description column is fixed at 180. The keys
    ''' must match the Expense query.
    ''' </summary>
    Private Sub cmbExpense1_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbExpense1.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)
        With e.Layout.Bands(0)
            .Columns("ExpID").Header.Caption = "ID"
            .Columns("ExpID").Width = cmbExpense1.Width
            .Columns("ExpDescription").Header.Caption = "Description"
            .Columns("ExpDescription").Width = 180
        End With
        fp_SetGridlayout(e)
	End Sub
    Private Sub cmbExpense2_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbExpense2.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)
        With e.Layout.Bands(0)
            .Columns("ExpID").Header.Caption = "ID"
            .Columns("ExpID").Width = cmbExpense2.Width
            .Columns("ExpDescription").Header.Caption = "Description"
            .Columns("ExpDescription").Width = 180
        End With
        fp_SetGridlayout(e)
    End Sub
    ''' <summary>
    ''' The name header uses the custom project label, for example "&lt;label&gt; Name", so it
    ''' follows whatever gs_Project_CusLabels(0) holds when the layout is built.
    ''' </summary>
    Private Sub cmbProj1_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProj1.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)
        With e.Layout.Bands(0)
            .Columns("ProjectID").Header.Caption = "ID"
            .Columns("ProjectID").Width = cmbProj1.Width
            .Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
            .Columns("ProjectName").Width = 180
        End With
        fp_SetGridlayout(e)
    End Sub
    Private Sub cmbProj2_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProj2.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)
        With e.Layout.Bands(0)
            .Columns("ProjectID").Header.Caption = "ID"
            .Columns("ProjectID").Width = cmbProj2.Width
            .Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
            .Columns("ProjectName").Width = 180
        End With
        fp_SetGridlayout(e)
    End Sub
    ''' <summary>
    ''' Builds the filter into the global gs_sSQLExp and calls BuildRS. Every condition is joined
    ''' with AND after a base clause that keeps only rows whose TransactionID is Null. For example,
    ''' with only an employee range of A to B it gives: SELECT * FROM ExpenseLog WHERE
    ''' ((ExpenseLog.TransactionID) Is Null) AND ( EmployeeID BETWEEN 'A' AND 'B' ) ORDER BY
    ''' ExpenseLog.ELDate;
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRefresh.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            gs_sSQLExp = ""
            gs_sSQLExp = "SELECT * FROM ExpenseLog WHERE "
            gs_sSQLExp = gs_sSQLExp & "((ExpenseLog.TransactionID) Is Null)"
            Dim s1 As String = ""
            Dim s2 As String = ""
            If optFromDate.Checked Then
                ' The date goes to a string and back through CDate, so MakeUSDATE receives a Date
                ' value for the literal.
                Dim sDt1 As String = cmbDate1.Value.Date
                Dim sDt2 As String = cmbDate2.Value.Date
                sDt1 = MakeUSDATE(CDate(sDt1))
                sDt2 = MakeUSDATE(CDate(sDt2))
                ' For the SQL provider, dates are written as quoted strings. For any other
                ' provider they are written between # marks, the Jet/Access date-literal form.
                If UCase(gs_DataProvider) = "SQL" Then
                    s1 = " AND ( ElDate BETWEEN '" & sDt1 & "'"
                    s2 = " AND '" & sDt2 & "' )"
                Else
                    s1 = " AND ( ELDate BETWEEN #" & sDt1 & "#"
                    s2 = " AND #" & sDt2 & "# )"
                End If
                gs_sSQLExp = gs_sSQLExp & s1 & s2
            End If
            If optFromEmp.Checked Then
                ' BETWEEN includes both ends and compares the IDs as text. A single value can be
                ' selected by putting the same ID in both boxes, which the Leave handlers do
                ' automatically.
                s1 = " AND ( EmployeeID BETWEEN '" & fp_SqlText(cmbEmp1.Text.Trim) & "'"
                s2 = " AND '" & fp_SqlText(cmbEmp2.Text.Trim) & "' )"
                gs_sSQLExp = gs_sSQLExp & s1 & s2
            End If
            If optFromProj.Checked Then
                s1 = " AND ( ProjectID BETWEEN '" & fp_SqlText(cmbProj1.Text.Trim) & "'"
                s2 = " AND '" & fp_SqlText(cmbProj2.Text.Trim) & "' )"
                gs_sSQLExp = gs_sSQLExp & s1 & s2
            End If
            If optFromExpense.Checked Then
                s1 = " AND ( ExpID BETWEEN '" & fp_SqlText(cmbExpense1.Text.Trim) & "'"
                s2 = " AND '" & fp_SqlText(cmbExpense2.Text.Trim) & "' )"
                gs_sSQLExp = gs_sSQLExp & s1 & s2
            End If
            If chkBillable.CheckState = CheckState.Checked Then
                ' Yes/No columns are stored as -1 for true, so a ticked box keeps only rows whose
                ' flag is set. An unticked box adds no condition, so it does not mean "not set".
                gs_sSQLExp = gs_sSQLExp & " AND (ELBillable = -1 )"
            End If
            If chkFlag1.CheckState = CheckState.Checked Then
                gs_sSQLExp = gs_sSQLExp & " AND (ELFlag1 = -1 )"
            End If
            If chkFlag2.CheckState = CheckState.Checked Then
                gs_sSQLExp = gs_sSQLExp & " AND (ELFlag2 = -1 )"
            End If
            If chkFlag3.CheckState = CheckState.Checked Then
                gs_sSQLExp = gs_sSQLExp & " AND (ELFlag3 = -1 )"
            End If
            gs_sSQLExp = gs_sSQLExp & " ORDER BY " & "ExpenseLog" & ".ELDate;"
            BuildRS()
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Runs the last query that cmdRefresh_Click built, loads the results into the ExpenseLog table
    ''' of the shared DataSet and shows them in the view-grid form. That form is restored if it was
    ''' minimized and brought to the front. If Refresh has not been run, gs_sSQLExp keeps whatever
    ''' value it had before.
    ''' </summary>
    Private Sub cmdView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdView.Click
        Dim cmdCommand As OleDbCommand
        Try
            Cursor.Current = Cursors.WaitCursor
            cmdCommand = New OleDbCommand
            CmbAdapterExpense = New OleDbDataAdapter
            With cmdCommand
                .CommandType = CommandType.Text
                .Connection = cnGlobal
            End With
            cmdCommand.CommandText = gs_sSQLExp
            CmbAdapterExpense.SelectCommand = cmdCommand
            ' Set before the fill, and the global stays True after this method ends.
            gs_chkViewExp = True
            If Not f_dsCombosExpense.Tables("ExpenseLog") Is Nothing Then
                f_dsCombosExpense.Tables("ExpenseLog").Clear()
            End If
            CmbAdapterExpense.Fill(f_dsCombosExpense, "ExpenseLog")
            frmViewGrid.DefInstance.Grid_data.DataSource = f_dsCombosExpense.Tables("ExpenseLog")
            frmViewGrid.DefInstance.Grid_data.Refresh()
            frmViewGrid.DefInstance.Show()
            frmViewGrid.DefInstance.Text = "Selected Expense Entries .."
            Application.DoEvents()
            cmdCommand.Dispose()
            If frmViewGrid.DefInstance.WindowState = FormWindowState.Minimized Then
                frmViewGrid.DefInstance.WindowState = FormWindowState.Normal
            End If
            frmViewGrid.DefInstance.BringToFront()
        Catch ex As Exception
            If InStr(ex.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or ex.Message = "Connection failure" Then
                gp_ExceptionHandler(ex, False, "Connect Error...")
            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            End If
        Finally
            Cursor.Current = Cursors.Default
            CmbAdapterExpense.Dispose()
            f_dsCombosExpense.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' If email is not skipped, both From and To must be filled. gp_CreateExp then does the main
    ''' work for this form, and save-only mode stops right after it.
    ''' </summary>
    Private Sub cmdSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSend.Click
        Dim TE_Update_both_Done As Boolean = False
        Dim CA_Update_both_Done As Boolean = False
        Try
            Cursor.Current = Cursors.WaitCursor
            If chkSkipEmail.CheckState = CheckState.Unchecked And _
             (Txt_From.Text.Trim = "" Or txt_To.Text.Trim = "") Then
                MessageBox.Show("Email From and To cannot be blank", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            gp_CreateExp(DefInstance)
            If chkSkipEmail.CheckState = CheckState.Checked Then Exit Sub
            ' Offers to send a linked form's data only when that form is open, its Send button is
            ' enabled, it is not in save-only mode and its To address matches this one after
            ' trimming and ignoring case. For example, "Ops" and " ops " count as the same
            ' address.
            If IsLoaded_frmMainTime Then
                If frmMaintime.DefInstance.cmdSend.Enabled And _
                 frmMaintime.DefInstance.chkSkipEmail.CheckState = CheckState.Unchecked _
                 And frmMaintime.DefInstance.txt_To.Text.Trim.ToUpper = txt_To.Text.Trim.ToUpper Then
                    TE_Update_both_Done = True
                End If
            End If
            If IsLoaded_frmMainUpdate Then
                If frmMainUpdate.DefInstance.cmdSend.Enabled And _
                 frmMainUpdate.DefInstance.chkSkipEmail.CheckState = CheckState.Unchecked _
                And frmMainUpdate.DefInstance.txt_To.Text.Trim.ToUpper = txt_To.Text.Trim.ToUpper Then
                    CA_Update_both_Done = True
                End If
            End If
            ' The other-info question is asked before the time-entry question, so the other-info
            ' data is created first.
            If CA_Update_both_Done = True Then
                If MessageBox.Show("Do you like to send other info data too?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    gp_FillTermsANDCurrencyDataTables(0)
                    gp_CreateOther(frmMainUpdate.DefInstance)
                End If
            End If
            If TE_Update_both_Done = True Then
                If MessageBox.Show("Do you like to send " & gs_TimeEntry_CusLabels(0) & " records too?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    Application.DoEvents()
                    ' This form is closed before gp_CreateTE runs, so gp_CreateTE works only with
                    ' the time-entry form.
                    If IsLoaded_frmMainExpense Then DefInstance.Close()
                    gp_CreateTE(frmMaintime.DefInstance)
                End If
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Removes apostrophes from the text. If the first box has text and the second is empty, it
    ''' copies the first into the second and selects the range, so "E01" becomes the range E01 to
    ''' E01, which is a single employee.
    ''' </summary>
    Private Sub cmbEmp1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbEmp1.Leave
        cmbEmp1.Text = cmbEmp1.Text.Replace("'", "")
        If Not cmbEmp1.Text.Trim = "" And cmbEmp2.Text.Trim = "" Then
            cmbEmp2.Text = cmbEmp1.Text.Trim
            optFromEmp.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Same as the employee pair: apostrophes are removed and a lone first value is copied into the
    ''' second box to select one project.
    ''' </summary>
    Private Sub cmbProj1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbProj1.Leave
        cmbProj1.Text = cmbProj1.Text.Replace("'", "")
        If Not cmbProj1.Text.Trim = "" And cmbProj2.Text.Trim = "" Then
            cmbProj2.Text = cmbProj1.Text.Trim
            optFromProj.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Same as the employee pair, for expense codes.
    ''' </summary>
    Private Sub cmbExpense1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbExpense1.Leave
        cmbExpense1.Text = cmbExpense1.Text.Replace("'", "")
        If Not cmbExpense1.Text.Trim = "" And cmbExpense2.Text.Trim = "" Then
            cmbExpense2.Text = cmbExpense1.Text.Trim
            optFromExpense.Checked = True
        End If
    End Sub
    Private Sub cmbEmp1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbEmp1.KeyUp
        ' Any error raised by the shared drop-down key handler is ignored so that typing in the
        ' combo is not interrupted.
        On Error Resume Next
        gp_ddkeyup(eventArgs, cmbEmp1)
    End Sub
    Private Sub cmbEmp2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbEmp2.KeyUp
        On Error Resume Next
        gp_ddkeyup(eventArgs, cmbEmp2)
    End Sub
    Private Sub cmbProj1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbProj1.KeyUp
        On Error Resume Next
        gp_ddkeyup(eventArgs, cmbProj1)
    End Sub
    Private Sub cmbProj2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbProj2.KeyUp
        On Error Resume Next
        gp_ddkeyup(eventArgs, cmbProj2)
    End Sub
    Private Sub cmbExpense1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbExpense1.KeyUp
        On Error Resume Next
        gp_ddkeyup(eventArgs, cmbExpense1)
    End Sub
    Private Sub cmbExpense2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbExpense2.KeyUp
        On Error Resume Next
        gp_ddkeyup(eventArgs, cmbExpense2)
    End Sub
    ''' <summary>
    ''' Choosing a date from the drop-down switches the filter to the date range.
    ''' </summary>
    Private Sub cmbDate1_CloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDate1.CloseUp
        optFromDate.Checked = True
    End Sub
    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Try
            ' 21 is the help-topic number passed to the shared help routine.
            gp_ShowHelp(21, Me)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try
    End Sub
    ''' <summary>
    ''' Handles both address boxes. The text is split on commas and each part is checked as it is,
    ''' without trimming. At the first invalid part a message is shown, the whole text is selected
    ''' and the box gets focus again. An empty box is not checked.
    ''' </summary>
    Private Sub txt_To_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txt_To.Validating, Txt_From.Validating
        Dim objT As System.Windows.Forms.TextBox = eventSender
        If objT.TextLength > 0 Then
            Dim sMultipleEmail() As String = Microsoft.VisualBasic.Split(objT.Text, ",")
            Dim i As Short
            For i = 0 To UBound(sMultipleEmail)
                If Not gf_ValidateEmailAddress(sMultipleEmail(i)) Then
                    MessageBox.Show("E-mail address must be in valid e-mail address format." & vbCrLf & "For example 'someone@mail.example'", _
                       "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    objT.Select(0, objT.Text.Length)
                    objT.Focus()
                    Exit Sub
                End If
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Removes apostrophes and moves focus to the All option of the project group.
    ''' </summary>
    Private Sub cmbEmp2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbEmp2.Leave
        cmbEmp2.Text = cmbEmp2.Text.Replace("'", "")
        optAllProj.Focus()
    End Sub
    ''' <summary>
    ''' Removes apostrophes and moves focus to the All option of the expense-code group.
    ''' </summary>
    Private Sub cmbProj2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbProj2.Leave
        cmbProj2.Text = cmbProj2.Text.Replace("'", "")
        optAllExpense.Focus()
    End Sub
    ''' <summary>
    ''' Removes apostrophes and moves focus to the Billable checkbox.
    ''' </summary>
    Private Sub cmbExpense2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbExpense2.Leave
        cmbExpense2.Text = cmbExpense2.Text.Replace("'", "")
        chkBillable.Focus()
    End Sub
    ''' <summary>
    ''' Sets an ascending sort on the combo that contains the active control, found by the name of
    ''' that control's parent. "ID" sorts on column 0. "Name" sorts on column 2 for employees
    ''' (EmpFName) and on column 1 for projects (ProjectName) and expense codes (ExpDescription). A
    ''' parent with any other name leaves everything unchanged.
    ''' </summary>
    Private Sub MnuExpense_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MnuExpense.ToolClick
        Select Case e.Tool.Key
            Case "ID"
                Select Case ActiveControl.Parent.Name
                    Case "cmbEmp1" : cmbEmp1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbEmp2" : cmbEmp2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbProj1" : cmbProj1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbProj2" : cmbProj2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbExpense1" : cmbExpense1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                    Case "cmbExpense2" : cmbExpense2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                End Select
            Case "Name"
                Select Case ActiveControl.Parent.Name
                    Case "cmbEmp1" : cmbEmp1.DisplayLayout.Bands(0).Columns(2).SortIndicator = SortIndicator.Ascending
                    Case "cmbEmp2" : cmbEmp2.DisplayLayout.Bands(0).Columns(2).SortIndicator = SortIndicator.Ascending
                    Case "cmbProj1" : cmbProj1.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbProj2" : cmbProj2.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbExpense1" : cmbExpense1.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                    Case "cmbExpense2" : cmbExpense2.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                End Select
        End Select
    End Sub
    Private Sub txtCurMul_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCurMul.Enter
        ' Selects from the current caret position to the end of the text, which is the whole text
        ' when the caret is at position 0.
        txtCurMul.SelectionLength = Len(txtCurMul.Text)
    End Sub
    ''' <summary>
    ''' Accepts only digits, the decimal point and backspace (code 8). The number of points is not
    ''' limited here, and the Validating handler catches text that does not parse.
    ''' </summary>
    Private Sub txtCurMul_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCurMul.KeyPress
        If Char.IsDigit(eventArgs.KeyChar) Or eventArgs.KeyChar = "." Then
            eventArgs.Handled = False
        Else
            eventArgs.Handled = True
        End If
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 8 Then
            eventArgs.Handled = False
        End If
    End Sub
    Private Sub txtCurMul_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCurMul.Leave
        ' Checks the entered value with the shared routine chk_currency_data when focus leaves the
        ' box.
        chk_currency_data(txtCurMul)
    End Sub
    ''' <summary>
    ''' Text that CDbl cannot parse, or a value above CurrencyMaxValue, is undone to the previous
    ''' text. Cancel stays False, so focus can always leave the box.
    ''' </summary>
    Private Sub txtCurMul_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtCurMul.Validating
        Dim objT As System.Windows.Forms.TextBox = eventSender
        Try
            If Microsoft.VisualBasic.IsDBNull((objT.Text)) Then Return
            If objT.Text = String.Empty Then Return
            If (CDbl(objT.Text) > CurrencyMaxValue) Then
                objT.Undo()
                eventArgs.Cancel = False
            End If
        Catch
            objT.Undo()
            eventArgs.Cancel = False
        End Try
    End Sub
    ''' <summary>
    ''' Doubles each apostrophe so the value can sit inside a quoted SQL literal. For example, AB'C
    ''' becomes AB''C, and Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function fp_SqlText(ByVal sValue As String) As String
        If sValue Is Nothing Then Return ""
        Return sValue.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Replaces the "Expense Entry" text in the group caption and sets the three filter labels from
    ''' the custom label arrays. The group caption is unchanged if it does not contain that text.
    ''' </summary>
    Private Sub fp_CustomLabelsOnMainExpenseLoad()
        GroupBox2.Text = GroupBox2.Text.Replace("Expense Entry", gs_ExpenseLog_CusLabels(0))
        Label7.Text = gs_Employee_CusLabels(0)
        Label8.Text = gs_Project_CusLabels(0)
        Label9.Text = gs_ExpenseCode_CusLabels(0)
    End Sub
End Class
