' Runs a filter screen for time entries. It loads employee, project and activity lists into paired
' drop-downs. It turns the chosen date range, ID ranges and flag boxes into a SELECT held in the
' shared gs_sSQLTE, then either shows the matching rows in frmViewGrid or hands the form to
' gp_CreateTE for sending. Load restores the last filter and email fields through
' gf_GetRegSetting, and Closing writes them back through gf_SaveRegSetting under the same key
' names. View re-runs whatever query Refresh last left in gs_sSQLTE. A single shared instance is
' reached through DefInstance, and Closing clears it so the next access builds a new form.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmMaintime
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' fp_combofill and cmdView_Click each replace this adapter with a new instance and dispose it
    ''' in their Finally blocks, so it carries nothing from one call to the next.
    ''' </summary>
    Dim CmbAdapter As System.Data.OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Holds the Employee, Project and Activity tables that feed the drop-downs, plus the TimeEntry
    ''' table that cmdView_Click binds to the view grid. Each fill clears its named table first, so
    ''' repeated fills replace rows instead of adding to them.
    ''' </summary>
    Dim f_dsCombos As New System.Data.DataSet
    ''' <summary>
    ''' Backing field for DefInstance; Nothing or a disposed form both make the next read build a
    ''' new one.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmMaintime
    ''' <summary>
    ''' Set True only for the duration of the constructor call made inside DefInstance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Creates the form on first read and again after it has been disposed. Closing sets this to
    ''' Nothing, so a closed screen reopens with fresh controls and runs Load, restoring its
    ''' settings again.
    ''' </summary>
    Public Shared Property DefInstance() As frmMaintime
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMaintime()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMaintime)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Saves window placement and, when the save box is ticked, every filter and email field.
    ''' Finally always runs, even if saving threw: it releases the shared instance and hands focus
    ''' back to the navigator.
    ''' </summary>
    Private Sub frmMaintime_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            IsLoaded_frmMainTime = False

            Dim lsRVal As String
            Dim lsKVal As String
            Dim lsVVal As String
            ' Geometry is written only in the Normal state, because a maximized or minimized form
            ' reports the bounds of that state. A maximized form writes just State "2", and a
            ' minimized one writes none of these keys.
            If WindowState = FormWindowState.Normal Then
                lsKVal = "Top"
                lsVVal = CStr(Top)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)
                Top = CInt(lsVVal)
                lsKVal = "Height"
                lsVVal = CStr(Height)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)
                Height = CInt(lsVVal)
                lsKVal = "Width"
                lsVVal = CStr(Width)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)
                Width = CInt(lsVVal)
                lsKVal = "Left"
                lsVVal = CStr(Left)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)
                Left = CInt(lsVVal)
                lsKVal = "State"
                lsVVal = "0"
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)
            End If
            If WindowState = FormWindowState.Maximized Then
                lsKVal = "State"
                lsVVal = "2"
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)
            End If

            ' The tick box itself is always saved as its CheckState number. Ticked gives "1", the
            ' exact value Load tests before it restores the remaining fields.
            lsKVal = "chkSaveEmailAddress"
            lsVVal = CStr(chkSaveEmailAddress.CheckState)
            gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)


            ' When unticked, the values from an earlier save stay in the store untouched, but Load
            ' skips them because the box value it reads back is not "1".
            If chkSaveEmailAddress.Checked = True Then
                lsKVal = "txt_To"
                lsVVal = txt_To.Text
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "Txt_From"
                lsVVal = Txt_From.Text
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "Txt_Subj"
                lsVVal = Txt_Subj.Text
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "optAllDate"
                ' Option buttons are saved with CStr of a Boolean, giving "True" or "False", which
                ' Load converts back with CBool.
                lsVVal = CStr(optAllDate.Checked)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "optFromDate"
                lsVVal = CStr(optFromDate.Checked)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "cmbDate1"
                ' Dates go through MakeUSDATE so that Load can split the stored text on "/" and
                ' read month, day and year from positions 0, 1 and 2.
                lsVVal = MakeUSDATE(cmbDate1.Value.Date)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "cmbDate2"
                lsVVal = MakeUSDATE(cmbDate2.Value.Date)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)


                lsKVal = "optAllEmp"
                lsVVal = CStr(optAllEmp.Checked)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "optFromEmp"
                lsVVal = CStr(optFromEmp.Checked)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "cmbEmp1"
                ' Drop-down values are saved as their typed text rather than a row selection, so
                ' Load can put them back into Text before the lists are bound.
                lsVVal = cmbEmp1.Text
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "cmbEmp2"
                lsVVal = cmbEmp2.Text
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)


                lsKVal = "optAllProj"
                lsVVal = CStr(optAllProj.Checked)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "optFromProj"
                lsVVal = CStr(optFromProj.Checked)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "cmbProj1"
                lsVVal = cmbProj1.Text
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "cmbProj2"
                lsVVal = cmbProj2.Text
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)


                lsKVal = "optAllActivity"
                lsVVal = CStr(optAllActivity.Checked)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "optFromActivity"
                lsVVal = CStr(optFromActivity.Checked)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "cmbActivity1"
                lsVVal = cmbActivity1.Text
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "cmbActivity2"
                lsVVal = cmbActivity2.Text
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "chkBillable"
                ' Check boxes are saved as CheckState numbers, "0" unticked and "1" ticked. Load
                ' reads them with CBool, which gives False for "0" and True for any non-zero
                ' number.
                lsVVal = CStr(chkBillable.CheckState)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "chkOT"
                lsVVal = CStr(chkOT.CheckState)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "chkXT"
                lsVVal = CStr(chkXT.CheckState)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "chkFlag1"
                lsVVal = CStr(chkFlag1.CheckState)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "chkFlag2"
                lsVVal = CStr(chkFlag2.CheckState)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "chkFlag3"
                lsVVal = CStr(chkFlag3.CheckState)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)

                lsKVal = "chkMemo"
                lsVVal = CStr(chkMemo.CheckState)
                gf_SaveRegSetting(gs_BQKey, Name, lsKVal, lsVVal)
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
            Return
        Finally
            ' Clearing the shared instance lets DefInstance build a fresh form the next time it is
            ' read, since this one is closing.
            frmMaintime.DefInstance = Nothing
            frmNavigator.DefInstance.Focus()
            ' The status text is reset because Load replaced it with the database path.
            frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "eTools Navigation Screen"
        End Try
    End Sub

    ''' <summary>
    ''' Closes this screen and, if the expense screen is open, closes that one as well. Any error
    ''' here is swallowed without a message.
    ''' </summary>
    Private Sub cmdclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdclose.Click
        Try
            Me.Close()
            IsLoaded_frmMainTime = False
            If IsLoaded_frmMainExpense Then frmMainExpense.DefInstance.Close()
        Catch ex As Exception
            Return
        End Try
    End Sub
    ''' <summary>
    ''' Fills the three lookup tables through one reused command and binds each table to both
    ''' drop-downs of its pair, so the "from" and "to" lists always show the same rows. A connection
    ''' failure is recognised by its message text and reported under a connection caption; any other
    ''' error gets the general caption.
    ''' </summary>
    Private Sub fp_combofill()
        Dim cmdCmb As New System.Data.OleDb.OleDbCommand
        Dim sSQLCmb As String
        CmbAdapter = New System.Data.OleDb.OleDbDataAdapter
        Try
            With cmdCmb
                .CommandType = CommandType.Text
                .Connection = cnGlobal
            End With
            sSQLCmb = "SELECT EmployeeID, EmpLName, EmpFName, EmpTitle FROM Employee ORDER BY EmployeeID;"
            cmdCmb.CommandText = sSQLCmb
            CmbAdapter.SelectCommand = cmdCmb
            ' Fill appends into a table that already exists, so clearing first stops a second call
            ' from showing each employee twice.
            If Not f_dsCombos.Tables.Item("Employee") Is Nothing Then f_dsCombos.Tables.Item("Employee").Clear()
            CmbAdapter.Fill(f_dsCombos, "Employee")
            cmbEmp1.DataSource = f_dsCombos.Tables.Item("Employee")
            cmbEmp2.DataSource = f_dsCombos.Tables.Item("Employee")
            ' Lets pending window messages run between the three queries so the form keeps
            ' painting while the lists load.
            Application.DoEvents()
            sSQLCmb = "SELECT ProjectID,ProjectName FROM Project ORDER BY ProjectID;"
            cmdCmb.CommandText = sSQLCmb
            CmbAdapter.SelectCommand = cmdCmb
            If Not f_dsCombos.Tables.Item("Project") Is Nothing Then f_dsCombos.Tables.Item("Project").Clear()
            CmbAdapter.Fill(f_dsCombos, "Project")
            cmbProj1.DataSource = f_dsCombos.Tables.Item("Project")
            cmbProj2.DataSource = f_dsCombos.Tables.Item("Project")
            Application.DoEvents()
            sSQLCmb = "SELECT ActivityID,ActivityDescription FROM Activity ORDER BY ActivityID;"
            cmdCmb.CommandText = sSQLCmb
            CmbAdapter.SelectCommand = cmdCmb
            If Not f_dsCombos.Tables.Item("Activity") Is Nothing Then f_dsCombos.Tables.Item("Activity").Clear()
            CmbAdapter.Fill(f_dsCombos, "Activity")
            cmbActivity1.DataSource = f_dsCombos.Tables.Item("Activity")
            cmbActivity2.DataSource = f_dsCombos.Tables.Item("Activity")
        Catch ex As Exception
            ' InStr returns a position, so any non-zero result, meaning the driver text occurs
            ' anywhere in the message, counts as true in this Or alongside the exact "Connection
            ' failure" match.
            If InStr(ex.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or ex.Message = "Connection failure" Then
                gp_ExceptionHandler(ex, False, "Connect Error...")
            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            End If
            Return
        Finally
            cmdCmb.Dispose()
            f_dsCombos.Dispose()
            CmbAdapter.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Styles the employee drop-down. The ID column is made as wide as the combo itself, the name
    ''' and title columns get 90 each, and fp_SetGridlayout then applies the shared grid settings.
    ''' cmbEmp2 repeats this with its own width.
    ''' </summary>
    Private Sub cmbEmp1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmp1.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim band As UltraGridBand = e.Layout.Bands(0)
        band.Columns("EmployeeID").Header.Caption = "ID"
        band.Columns("EmployeeID").Width = cmbEmp1.Width
        band.Columns("EmpFName").Header.Caption = "First Name"
        band.Columns("EmpFName").Width = 90
        band.Columns("EmpLName").Header.Caption = "Last Name"
        band.Columns("EmpLName").Width = 90
        band.Columns("EmpTitle").Header.Caption = "Title"
        band.Columns("EmpTitle").Width = 90
        band = Nothing

        Call fp_SetGridlayout(e)

    End Sub

    Private Sub cmbEmp2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmp2.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim band As UltraGridBand = e.Layout.Bands(0)
        band.Columns("EmployeeID").Header.Caption = "ID"
        band.Columns("EmployeeID").Width = cmbEmp2.Width
        band.Columns("EmpFName").Header.Caption = "First Name"
        band.Columns("EmpFName").Width = 90
        band.Columns("EmpLName").Header.Caption = "Last Name"
        band.Columns("EmpLName").Width = 90
        band.Columns("EmpTitle").Header.Caption = "Title"
        band.Columns("EmpTitle").Width = 90
        band = Nothing

        Call fp_SetGridlayout(e)

    End Sub


    ''' <summary>
    ''' Same pattern for projects. The name caption uses the first custom project label, so a label
    ''' "Job" makes the header read "Job Name"; cmbProj2 does the same.
    ''' </summary>
    Private Sub cmbProj1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProj1.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim band As UltraGridBand = e.Layout.Bands(0)
        band.Columns("ProjectID").Header.Caption = "ID"
        band.Columns("ProjectID").Width = cmbProj1.Width
        band.Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
        band.Columns("ProjectName").Width = 180
        band = Nothing

        Call fp_SetGridlayout(e)
    End Sub


    Private Sub cmbProj2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProj2.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim band As UltraGridBand = e.Layout.Bands(0)
        band.Columns("ProjectID").Header.Caption = "ID"
        band.Columns("ProjectID").Width = cmbProj2.Width
        band.Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
        band.Columns("ProjectName").Width = 180
        band = Nothing

        Call fp_SetGridlayout(e)
    End Sub

    ''' <summary>
    ''' Activity drop-downs follow the same pattern: the ID column matches the combo width and the
    ''' description column is 180 wide.
    ''' </summary>
    Private Sub cmbActivity1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbActivity1.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim band As UltraGridBand = e.Layout.Bands(0)
        band.Columns("ActivityID").Header.Caption = "ID"
        band.Columns("ActivityID").Width = cmbActivity1.Width
        band.Columns("ActivityDescription").Header.Caption = "Description"
        band.Columns("ActivityDescription").Width = 180
        band = Nothing

        Call fp_SetGridlayout(e)
    End Sub

    Private Sub cmbActivity2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbActivity2.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10)
        Dim band As UltraGridBand = e.Layout.Bands(0)
        band.Columns("ActivityID").Header.Caption = "ID"
        band.Columns("ActivityID").Width = cmbActivity2.Width
        band.Columns("ActivityDescription").Header.Caption = "Description"
        band.Columns("ActivityDescription").Width = 180
        band = Nothing

        Call fp_SetGridlayout(e)
    End Sub
    ''' <summary>
    ''' Runs after the first employee list closes. It selects the range option, then falls back to
    ''' "all employees" when either box is still empty; the range stays chosen only when both boxes
    ''' hold text. Example: picking "E1" while cmbEmp2 is blank selects optAllEmp, and leaving
    ''' cmbEmp1 afterwards copies "E1" into cmbEmp2 and selects the range again.
    ''' </summary>
    Private Sub cmbEmp1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp1.AfterCloseUp
        Try
            optFromEmp.Checked = True
            If cmbEmp1.Text.Trim.Length = 0 Or cmbEmp2.Text.Trim.Length = 0 Then
                optAllEmp.Checked = True
            End If
            If cmbEmp1.Text.Trim.Length <> 0 And cmbEmp2.Text.Trim.Length <> 0 Then
                optFromEmp.Checked = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub


    ''' <summary>
    ''' Runs after the second employee list closes. Unlike the first box, it falls back to "all"
    ''' only when both boxes are blank, so one filled box keeps the range option chosen.
    ''' </summary>
    Private Sub cmbEmp2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp2.AfterCloseUp
        Try
            optFromEmp.Checked = True
            If cmbEmp1.Text.Trim.Length = 0 And cmbEmp2.Text.Trim.Length = 0 Then
                optAllEmp.Checked = True
            Else
                optFromEmp.Checked = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as cmbEmp1_AfterCloseUp, applied to projects: "all" unless both boxes hold text.
    ''' </summary>
    Private Sub cmbProj1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj1.AfterCloseUp
        Try
            optFromProj.Checked = True
            If cmbProj1.Text.Trim.Length = 0 Or cmbProj2.Text.Trim.Length = 0 Then
                optAllProj.Checked = True
            End If
            If cmbProj1.Text.Trim.Length <> 0 And cmbProj2.Text.Trim.Length <> 0 Then
                optFromProj.Checked = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub


    ''' <summary>
    ''' Same rule as cmbEmp2_AfterCloseUp, applied to projects: "all" only when both boxes are
    ''' blank.
    ''' </summary>
    Private Sub cmbProj2_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProj2.AfterCloseUp
        Try
            optFromProj.Checked = True
            If cmbProj1.Text.Trim.Length = 0 And cmbProj2.Text.Trim.Length = 0 Then
                optAllProj.Checked = True
            Else
                optFromProj.Checked = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as cmbEmp1_AfterCloseUp, applied to activities.
    ''' </summary>
    Private Sub cmbActivity1_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbActivity1.AfterCloseUp
        Try
            optFromActivity.Checked = True
            If cmbActivity1.Text.Trim.Length = 0 Or cmbActivity2.Text.Trim.Length = 0 Then
                optAllActivity.Checked = True
            End If
            If cmbActivity1.Text.Trim.Length <> 0 And cmbActivity2.Text.Trim.Length <> 0 Then
                optFromActivity.Checked = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as cmbEmp2_AfterCloseUp, applied to activities.
    ''' </summary>
    Private Sub cmbActivity2_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbActivity2.AfterCloseUp
        Try
            optFromActivity.Checked = True
            If cmbActivity1.Text.Trim.Length = 0 And cmbActivity2.Text.Trim.Length = 0 Then
                optAllActivity.Checked = True
            Else
                optFromActivity.Checked = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        End Try
    End Sub


    ''' <summary>
    ''' Builds the time entry query into gs_sSQLTE and passes control to gp_BuildRS. Each ticked
    ''' option or check box adds one AND clause. With nothing ticked, every row without a
    ''' TransactionID is returned, ordered by TEDate.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRefresh.Click
        Dim sSQLText As String
        Dim sSQLAct As String
        Dim sSQLd1 As String
        Dim sSQLd2 As String
        Dim sSQLemp As String
        Dim sSQLemp1 As String
        Dim sSQLemp2 As String
        Dim sSQLp As String
        Dim sSQLp1 As String
        Dim sSQLp2 As String
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            gs_sSQLTE = ""
            ' Every query starts from rows not yet tied to a transaction. All later clauses begin
            ' with AND, so they can be appended in any combination.
            gs_sSQLTE = "SELECT * FROM TimeEntry WHERE "
            gs_sSQLTE = gs_sSQLTE & "((TimeEntry.TransactionID) Is Null)"

            ' Both dates are first turned into US form. The SQL provider gets quoted literals and
            ' any other provider gets #-delimited ones, so the range reads either TEDate BETWEEN
            ' '...' AND '...' or TEDate BETWEEN #...# AND #...#.
            If optFromDate.Checked Then
                sSQLd1 = CStr(cmbDate1.Value.Date)
                sSQLd2 = CStr(cmbDate2.Value.Date)
                sSQLd1 = MakeUSDATE(sSQLd1)
                sSQLd2 = MakeUSDATE(sSQLd2)
                If gs_DataProvider.ToUpper = "SQL" Then
                    sSQLd1 = " AND ( TEDate BETWEEN '" & sSQLd1 & "'"
                    sSQLd2 = " AND '" & sSQLd2 & "' )"
                Else
                    sSQLd1 = " AND ( TEDate BETWEEN #" & sSQLd1 & "#"
                    sSQLd2 = " AND #" & sSQLd2 & "# )"
                End If
                gs_sSQLTE = gs_sSQLTE & sSQLd1 & sSQLd2
            End If
            If optFromEmp.Checked Then
                ' IDs are compared as text with BETWEEN, which includes both ends. Each single
                ' quote is doubled so it stays inside the literal: typed A'B becomes 'A''B'.
                sSQLemp1 = " AND ( EmployeeID BETWEEN '" & cmbEmp1.Text.Trim.Replace("'", "''") & "'"
                sSQLemp2 = " AND '" & cmbEmp2.Text.Trim.Replace("'", "''") & "' )"
                gs_sSQLTE = gs_sSQLTE & sSQLemp1 & sSQLemp2
            End If
            If optFromProj.Checked Then
                sSQLp1 = " AND ( ProjectID BETWEEN '" & cmbProj1.Text.Trim.Replace("'", "''") & "'"
                sSQLp2 = " AND '" & cmbProj2.Text.Trim.Replace("'", "''") & "' )"
                gs_sSQLTE = gs_sSQLTE & sSQLp1 & sSQLp2
            End If
            If optFromActivity.Checked Then
                sSQLAct = " AND ( ActivityID BETWEEN '" & cmbActivity1.Text.Trim.Replace("'", "''") & "'"
                sSQLText = " AND '" & cmbActivity2.Text.Trim.Replace("'", "''") & "' )"
                gs_sSQLTE = gs_sSQLTE & sSQLAct & sSQLText
            End If

            ' Flag columns are compared with -1, the value these queries treat as true. An
            ' unticked or greyed box adds no clause, so it means "any value", not "false".
            If chkBillable.CheckState = CheckState.Checked Then gs_sSQLTE = gs_sSQLTE & " AND (TEBill = -1 )"
            If chkOT.CheckState = CheckState.Checked Then gs_sSQLTE = gs_sSQLTE & " AND (TEOT = -1 )"
            If chkXT.CheckState = CheckState.Checked Then gs_sSQLTE = gs_sSQLTE & " AND (TExtraWork = -1 )"
            If chkFlag1.CheckState = CheckState.Checked Then gs_sSQLTE = gs_sSQLTE & " AND (TEFlag1 = -1 )"
            If chkFlag2.CheckState = CheckState.Checked Then gs_sSQLTE = gs_sSQLTE & " AND (TEFlag2 = -1 )"
            If chkFlag3.CheckState = CheckState.Checked Then gs_sSQLTE = gs_sSQLTE & " AND (TEFlag3 = -1 )"

            ' gs_sSQLTE is left complete here for cmdView_Click, which runs this same text again.
            gs_sSQLTE = gs_sSQLTE & " ORDER BY TimeEntry.TEDate;"
            gp_BuildRS()

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "Refresh Error...")
            Return
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' On FormClosing, makes the same StartUsageTrack call that Load makes at its end, when the
    ''' global tracking object exists.
    ''' </summary>
    Private Sub frmMaintime_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)
    End Sub

    ''' <summary>
    ''' Sets both dates to today and restores saved filters and email fields when they were saved.
    ''' It then loads the lookup lists, fills blank email fields from general settings, applies
    ''' custom labels and shows the database path in the navigator's status bar. View and Send start
    ''' disabled.
    ''' </summary>
    Private Sub frmMaintime_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Dim lsRVal As String
            Dim lsDate As Date
            Dim sNewD1() As String
            Dim sNewD2() As String
            Dim ldd1 As Date
            Dim ldd2 As Date
            IsLoaded_frmMainTime = True
            cmdView.Enabled = False
            cmdSend.Enabled = False

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            cmbDate1.Value = Now.Date
            cmbDate2.Value = Now.Date

            ' Any non-zero number ticks the save box, but the other fields are restored only for
            ' exactly "1". A stored "2" (the indeterminate state) ticks the box yet restores
            ' nothing.
            lsRVal = gf_GetRegSetting(gs_BQKey, Name, "chkSaveEmailAddress", "")
            If Val(lsRVal) Then chkSaveEmailAddress.Checked = True Else chkSaveEmailAddress.Checked = False
            If lsRVal.Trim = "1" Then
                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "txt_To", "")
                If lsRVal <> "" Then
                    txt_To.Text = lsRVal
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "Txt_From", "")
                If lsRVal <> "" Then
                    Txt_From.Text = lsRVal
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "Txt_Subj", "")
                If lsRVal <> "" Then
                    Txt_Subj.Text = lsRVal
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "optAllEmp", "")
                If lsRVal <> "" Then
                    ' CBool reads both forms the close handler writes: "True"/"False" from option
                    ' buttons and "0"/"1" from check-box states.
                    optAllEmp.Checked = CBool(lsRVal)
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "optFromEmp", "")
                If lsRVal <> "" Then
                    optFromEmp.Checked = CBool(lsRVal)
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "cmbEmp1", "")
                If lsRVal <> "" Then
                    ' The saved ID is put into Text before fp_combofill binds the list, so it
                    ' appears as typed text rather than as a selected row.
                    cmbEmp1.Text = lsRVal
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "cmbEmp2", "")
                If lsRVal <> "" Then
                    cmbEmp2.Text = lsRVal
                End If


                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "optAllProj", "")
                If lsRVal <> "" Then
                    optAllProj.Checked = CBool(lsRVal)
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "optFromProj", "")
                If lsRVal <> "" Then
                    optFromProj.Checked = CBool(lsRVal)
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "cmbProj1", "")
                If lsRVal <> "" Then
                    cmbProj1.Text = lsRVal
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "cmbProj2", "")
                If lsRVal <> "" Then
                    cmbProj2.Text = lsRVal
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "optAllActivity", "")
                If lsRVal <> "" Then
                    optAllActivity.Checked = CBool(lsRVal)
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "optFromActivity", "")
                If lsRVal <> "" Then
                    optFromActivity.Checked = CBool(lsRVal)
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "cmbActivity1", "")
                If lsRVal <> "" Then
                    cmbActivity1.Text = lsRVal
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "cmbActivity2", "")
                If lsRVal <> "" Then
                    cmbActivity2.Text = lsRVal
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "chkBillable", "")
                If lsRVal <> "" Then
                    chkBillable.Checked = CBool(lsRVal)
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "chkOT", "")
                If lsRVal <> "" Then
                    chkOT.Checked = CBool(lsRVal)
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "chkXT", "")
                If lsRVal <> "" Then
                    chkXT.Checked = CBool(lsRVal)
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "chkMemo", "")
                If lsRVal <> "" Then
                    chkMemo.Checked = CBool(lsRVal)
                End If

                ' The second and third flags are read only inside this block, so they come back
                ' only when a first-flag value was saved.
                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "chkFlag1", "")
                If lsRVal <> "" Then
                    chkFlag1.Checked = CBool(lsRVal)
                    lsRVal = gf_GetRegSetting(gs_BQKey, Name, "chkFlag2", "")
                    chkFlag2.Checked = CBool(lsRVal)
                    lsRVal = gf_GetRegSetting(gs_BQKey, Name, "chkFlag3", "")
                    chkFlag3.Checked = CBool(lsRVal)
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "optAllDate", "")
                If lsRVal <> "" Then
                    optAllDate.Checked = CBool(lsRVal)
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "optFromDate", "")
                If lsRVal <> "" Then
                    optFromDate.Checked = CBool(lsRVal)
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "cmbDate1", "")
                If lsRVal <> "" Then
                    ' The stored date is month/day/year. Splitting on "/" puts the month at 0, the
                    ' day at 1 and the year at 2, and DateSerial takes them in year, month, day
                    ' order. Text without three numeric parts throws and goes to the handler.
                    sNewD1 = lsRVal.Split("/"c)
                    ldd1 = DateSerial(Integer.Parse(sNewD1(2)), Integer.Parse(sNewD1(0)), Integer.Parse(sNewD1(1)))
                    cmbDate1.Value = ldd1
                End If

                lsRVal = gf_GetRegSetting(gs_BQKey, Name, "cmbDate2", "")
                If lsRVal <> "" Then
                    sNewD2 = lsRVal.Split("/"c)
                    ldd2 = DateSerial(Integer.Parse(sNewD2(2)), Integer.Parse(sNewD2(0)), Integer.Parse(sNewD2(1)))
                    cmbDate2.Value = ldd2
                End If

            End If

            ' Lookup lists are loaded on every open, after the saved texts are already in place.
            Call fp_combofill()
            ' A blank To or From falls back to the value stored under the GENERAL section, so an
            ' address saved for this form takes priority over the general one.
            If txt_To.Text = "" Then
                txt_To.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtSSendTo", "")
            End If

            If Txt_From.Text = "" Then
                Txt_From.Text = gf_GetRegSetting(gs_BQKey, "GENERAL", "txtSSendFrom", "")
            End If

            ' The form always opens at the top-left corner; the saved Top and Left are not read
            ' here.
            Top = 0
            Left = 0

            Call fp_CustomLabelsOnMainTimeLoad()

            ' Paths over 70 characters are shortened to the first 17 characters, then "...", then
            ' the part from the last "\" or "/". A long path starting "C:\Shared Folders\" and
            ' ending "\Data.mdb" shows as "C:\Shared Folders...\Data.mdb".
            If gs_DBDir.Length > 70 Then
                ' Substring(0, 17) needs a path longer than 17 characters, which the test above
                ' guarantees.
                frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "Send Time (" & gs_DBDir.Substring(0, 17) & "..." & gs_DBDir.Substring(gs_DBDir.LastIndexOfAny("\/".ToCharArray)) & ")"
            Else
                frmNavigator.DefInstance.StatusStrip1.Items(0).Text = "Send Time (" & gs_DBDir & ")"
            End If


        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
        ' Placed after Finally, so usage tracking starts even when loading threw.
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)
    End Sub

    Private Sub cmbEmp1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp1.Enter
        ' Sets the selection length to the full text length, so the current ID is highlighted from
        ' the selection start when the box gains focus.
        cmbEmp1.Textbox.SelectionLength = Len(cmbEmp1.Text)
    End Sub

    Private Sub cmbEmp1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbEmp1.KeyUp
        ' Errors from gp_ddkeyup are ignored, so a failing key handler does not interrupt typing.
        On Error Resume Next
        Call gp_ddkeyup(eventArgs, cmbEmp1)

    End Sub

    Private Sub cmbEmp1_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbEmp1.Validating

        eventArgs.Cancel = eventArgs.Cancel

    End Sub

    Private Sub cmbEmp2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp2.Enter
        cmbEmp2.Textbox.SelectionLength = Len(cmbEmp2.Text)
    End Sub

    Private Sub cmbEmp2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbEmp2.Validating

        e.Cancel = e.Cancel
    End Sub

    Private Sub cmbEmp2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEmp2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbEmp2)
    End Sub


    Private Sub cmbProj1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj1.Enter
        cmbProj1.Textbox.SelectionLength = Len(cmbProj1.Text)
    End Sub

    Private Sub cmbProj1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProj1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbProj1)
    End Sub

    Private Sub cmbProj1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProj1.Validating

        e.Cancel = e.Cancel
    End Sub

    Private Sub cmbProj2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj2.Enter
        cmbProj2.Textbox.SelectionLength = Len(cmbProj2.Text)
    End Sub

    Private Sub cmbProj2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProj2.Validating

        e.Cancel = e.Cancel

    End Sub

    Private Sub cmbProj2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProj2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbProj2)
    End Sub

    Private Sub cmbActivity1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity1.Enter
        cmbActivity1.Textbox.SelectionLength = Len(cmbActivity1.Text)
    End Sub

    Private Sub cmbActivity1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbActivity1.Validating

        e.Cancel = e.Cancel
    End Sub

    Private Sub cmbActivity1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbActivity1.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbActivity1)
    End Sub

    Private Sub cmbActivity2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity2.Enter
        cmbActivity2.Textbox.SelectionLength = Len(cmbActivity2.Text)
    End Sub

    Private Sub cmbActivity2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbActivity2.Validating

        e.Cancel = e.Cancel

    End Sub

    Private Sub cmbActivity2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbActivity2.KeyUp
        On Error Resume Next
        gp_ddkeyup(e, cmbActivity2)

    End Sub
    ''' <summary>
    ''' Switches the screen between emailing and only saving. With skip ticked, the address fields
    ''' and the save box are disabled and the button reads Save; unticked, they are re-enabled and
    ''' the button reads Send. The ampersand makes the next letter the button's Alt access key.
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
                ' Images load from the Misc folder under AppPath. A missing file throws into the
                ' handler after the caption has already changed, leaving the new caption with the
                ' old image.
                cmdSend.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "save.gif"))
            Else
                txt_To.Enabled = True
                Txt_From.Enabled = True
                Txt_Subj.Enabled = True
                chkSaveEmailAddress.Enabled = True
                cmdSend.Text = "&Send"
                cmdSend.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "email.gif"))
            End If
            ' The previous image is disposed only after the new one is assigned, so the button
            ' never points at a disposed image.
            If oldImage IsNot Nothing Then oldImage.Dispose()
            Application.DoEvents()

            Return
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query last built in gs_sSQLTE, fills the TimeEntry table, binds it to frmViewGrid's
    ''' grid and brings that window forward, restoring it first if it was minimized. gs_chkViewTime
    ''' is set True before the fill.
    ''' </summary>
    Private Sub cmdView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdView.Click
        Dim cmdCmb As System.Data.OleDb.OleDbCommand
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            cmdCmb = New System.Data.OleDb.OleDbCommand
            CmbAdapter = New System.Data.OleDb.OleDbDataAdapter

            Dim dr As DataRow
            With cmdCmb
                .CommandType = CommandType.Text
                .Connection = cnGlobal
            End With
            cmdCmb.CommandText = gs_sSQLTE
            CmbAdapter.SelectCommand = cmdCmb
            gs_chkViewTime = True
            ' Cleared first so that repeated views replace the rows rather than adding to them.
            If Not f_dsCombos.Tables.Item("TimeEntry") Is Nothing Then f_dsCombos.Tables.Item("TimeEntry").Clear()
            CmbAdapter.Fill(f_dsCombos, "TimeEntry")
            frmViewGrid.DefInstance.Grid_data.DataSource = f_dsCombos.Tables("TimeEntry")
            frmViewGrid.DefInstance.Grid_data.Refresh()
            frmViewGrid.DefInstance.Show()
            frmViewGrid.DefInstance.Text = "Selected Time Entries .."
            Application.DoEvents()
            cmdCmb = Nothing
            dr = Nothing

            If frmViewGrid.DefInstance.WindowState = FormWindowState.Minimized Then
                frmViewGrid.DefInstance.WindowState = FormWindowState.Normal
            End If
            Call frmViewGrid.DefInstance.BringToFront()
        Catch ex As Exception
            If InStr(ex.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or ex.Message = "Connection failure" Then
                gp_ExceptionHandler(ex, False, "Connect Error...")
            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            End If
            Return
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
            f_dsCombos.Dispose()
            CmbAdapter.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Checks the email fields, creates the time entry output through gp_CreateTE and, when sending
    ''' by email, offers to include the other-info and expense data.
    ''' </summary>
    Private Sub cmdSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSend.Click
        Dim booExpense As Boolean
        Dim booTInfo As Boolean
        Try
            ' Addresses are required only when email is not skipped. A blank trimmed To or From
            ' stops here, before anything is created.
            If chkSkipEmail.CheckState = CheckState.Unchecked And (Txt_From.Text.Trim = "" Or txt_To.Text.Trim = "") Then
                MessageBox.Show("Email From and To cannot be blank", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                gp_CreateTE(DefInstance)
                ' With email skipped, the work ends after gp_CreateTE and no other screen is
                ' offered.
                If chkSkipEmail.CheckState = CheckState.Checked Then Exit Sub
                If IsLoaded_frmMainExpense Then
                    If frmMainExpense.DefInstance.cmdSend.Enabled Then
                        If frmMainExpense.DefInstance.chkSkipEmail.CheckState = CheckState.Unchecked And frmMainExpense.DefInstance.txt_To.Text.Trim.ToUpper = txt_To.Text.Trim.ToUpper Then
                            booExpense = True
                        End If
                    End If
                End If

                If IsLoaded_frmMainUpdate Then
                    If frmMainUpdate.DefInstance.cmdSend.Enabled Then
                        If frmMainUpdate.DefInstance.chkSkipEmail.CheckState = CheckState.Unchecked And frmMainUpdate.DefInstance.txt_To.Text.Trim.ToUpper = txt_To.Text.Trim.ToUpper Then
                            booTInfo = True
                        End If
                    End If
                End If

                ' Other info is asked about before expenses. Answering Yes fills the terms and
                ' currency tables before gp_CreateOther runs.
                If booTInfo Then
                    If MessageBox.Show("Do you like to send other info data too?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        gp_FillTermsANDCurrencyDataTables(0)
                        gp_CreateOther(frmMainUpdate.DefInstance)
                    End If
                End If

                If booExpense Then
                    If MessageBox.Show("Do you like to send " & gs_ExpenseLog_CusLabels(0) & " records too?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Application.DoEvents()
                        ' This screen is closed before gp_CreateExp runs, and closing it runs
                        ' Closing, which clears DefInstance.
                        If IsLoaded_frmMainTime Then DefInstance.Close()
                        gp_CreateExp(frmMainExpense.DefInstance)
                    End If
                End If
            End If

            Return
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            Return
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try
    End Sub


    ''' <summary>
    ''' Removes apostrophes. When the second box is blank, copies the first ID into it and selects
    ''' the range, so leaving after a single pick filters on that one ID: "E1" gives BETWEEN 'E1'
    ''' AND 'E1'. The project and activity handlers below do the same.
    ''' </summary>
    Private Sub cmbEmp1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp1.Leave
        cmbEmp1.Text = cmbEmp1.Text.Replace("'", "")
        If cmbEmp1.Text.Trim <> "" And cmbEmp2.Text.Trim = "" Then
            cmbEmp2.Text = cmbEmp1.Text.Trim
            optFromEmp.Checked = True
        End If
    End Sub

    Private Sub cmbProj1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj1.Leave
        cmbProj1.Text = cmbProj1.Text.Replace("'", "")
        If cmbProj1.Text.Trim <> "" And cmbProj2.Text.Trim = "" Then
            cmbProj2.Text = cmbProj1.Text.Trim
            optFromProj.Checked = True
        End If
    End Sub

    Private Sub cmbActivity1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity1.Leave
        cmbActivity1.Text = cmbActivity1.Text.Replace("'", "")
        If cmbActivity1.Text.Trim <> "" And cmbActivity2.Text.Trim = "" Then
            cmbActivity2.Text = cmbActivity1.Text.Trim
            optFromActivity.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Picking a start date switches the filter to the date range. The end-date picker has no such
    ''' handler.
    ''' </summary>
    Private Sub cmbDate1_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDate1.CloseUp
        optFromDate.Checked = True
    End Sub


    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Try
            ' Shows help topic 8 for this form through gp_ShowHelp.
            gp_ShowHelp(8, Me)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            Return
        End Try
    End Sub

    Private Sub txt_To_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_To.Validating, Txt_From.Validating

        Dim sAddress As System.Windows.Forms.TextBox
        Dim iAddress As Short
        Dim arrAddress() As String
        sAddress = sender
        If sAddress.TextLength > 0 Then
            arrAddress = Split(sAddress.Text, ",")
            For iAddress = 0 To UBound(arrAddress)
                'Make sure each value is a valid E-mail address
                If Not gf_ValidateEmailAddress(arrAddress(iAddress)) Then
                    System.Windows.Forms.MessageBox.Show("E-mail address must be in valid e-mail address format." & vbNewLine & "For example 'someone@company.example'", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call sAddress.Select(0, sAddress.Text.Length)
                    Call sAddress.Focus()
                    Exit Sub
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Removes apostrophes and moves focus to the project group's "all" option, so focus runs from
    ''' the employee filters on to the project filters.
    ''' </summary>
    Private Sub cmbEmp2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp2.Leave
        cmbEmp2.Text = cmbEmp2.Text.Replace("'", "")
        optAllProj.Focus()
    End Sub

    ''' <summary>
    ''' Removes apostrophes and moves focus on to the activity group's "all" option.
    ''' </summary>
    Private Sub cmbProj2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj2.Leave
        cmbProj2.Text = cmbProj2.Text.Replace("'", "")
        optAllActivity.Focus()
    End Sub

    ''' <summary>
    ''' Removes apostrophes and moves focus on to the billable check box.
    ''' </summary>
    Private Sub cmbActivity2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbActivity2.Leave
        cmbActivity2.Text = cmbActivity2.Text.Replace("'", "")
        chkBillable.Focus()
    End Sub

    ''' <summary>
    ''' Sorts the focused drop-down ascending, by ID or by name depending on the tool key. The
    ''' parent name of the focused control picks the combo; a name outside the six combos changes
    ''' nothing.
    ''' </summary>
    Private Sub MnuTime_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MnuTime.ToolClick
        Dim sToolName As String
        sToolName = e.Tool.Key
        Dim sParentName As String
        If sToolName = "ID" Then
            sParentName = Me.ActiveControl.Parent.Name
            If sParentName = "cmbEmp1" Then
                Me.cmbEmp1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
            ElseIf sParentName = "cmbEmp2" Then
                Me.cmbEmp2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
            ElseIf sParentName = "cmbProj1" Then
                Me.cmbProj1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
            ElseIf sParentName = "cmbProj2" Then
                Me.cmbProj2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
            ElseIf sParentName = "cmbActivity1" Then
                Me.cmbActivity1.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
            ElseIf sParentName = "cmbActivity2" Then
                Me.cmbActivity2.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
            End If

        ElseIf sToolName = "Name" Then
            sParentName = Me.ActiveControl.Parent.Name
            If sParentName = "cmbEmp1" Then
                ' "Name" sorts employees on column index 2, which in fp_combofill's SELECT order
                ' (EmployeeID, EmpLName, EmpFName, EmpTitle) is EmpFName. Projects and activities
                ' use index 1, their name or description.
                Me.cmbEmp1.DisplayLayout.Bands(0).Columns(2).SortIndicator = SortIndicator.Ascending
            ElseIf sParentName = "cmbEmp2" Then
                Me.cmbEmp2.DisplayLayout.Bands(0).Columns(2).SortIndicator = SortIndicator.Ascending
            ElseIf sParentName = "cmbProj1" Then
                Me.cmbProj1.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
            ElseIf sParentName = "cmbProj2" Then
                Me.cmbProj2.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
            ElseIf sParentName = "cmbActivity1" Then
                Me.cmbActivity1.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
            ElseIf sParentName = "cmbActivity2" Then
                Me.cmbActivity2.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
            End If

        End If
    End Sub


    Private Sub txtCurMul_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurMul.Enter
        txtCurMul.SelectionLength = Len(txtCurMul.Text)
    End Sub

    ''' <summary>
    ''' Lets through only digits, "." and backspace (code 8); any other key is marked handled and
    ''' dropped. Several dots can still be typed, as in "1.2.3", which then fails conversion in
    ''' Validating and is undone.
    ''' </summary>
    Private Sub txtCurMul_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCurMul.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If Char.IsDigit(CChar(CStr(e.KeyChar))) Or CStr(e.KeyChar) = "." Then
            e.Handled = False
        Else
            e.Handled = True
        End If
        If KeyAscii = 8 Then
            e.Handled = False
        End If
    End Sub


    Private Sub txtCurMul_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurMul.Leave
        ' Passes the multiplier box to chk_currency_data each time focus leaves it.
        chk_currency_data(txtCurMul)
    End Sub

    ''' <summary>
    ''' Undoes the last edit when the value is above CurrencyMaxValue or cannot be read by CDbl;
    ''' e.Cancel stays False, so focus still moves on. Blank text is accepted unchanged.
    ''' </summary>
    Private Sub txtCurMul_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCurMul.Validating
        Dim oTextbox As System.Windows.Forms.TextBox
        oTextbox = CType(sender, System.Windows.Forms.TextBox)
        Try
            If IsDBNull(oTextbox.Text) Then
            ElseIf oTextbox.Text = String.Empty Then
            ElseIf CDbl(oTextbox.Text) > CurrencyMaxValue Then
                oTextbox.Undo()
                e.Cancel = False
            End If
        Catch
            oTextbox.Undo()
            e.Cancel = False
        End Try
    End Sub

    ''' <summary>
    ''' Replaces fixed wording with the first entry of each custom label list. "Time Entry" inside
    ''' GroupBox2's caption becomes the custom time-entry label, and the three filter labels take
    ''' the employee, project and activity labels.
    ''' </summary>
    Private Sub fp_CustomLabelsOnMainTimeLoad()
        GroupBox2.Text = GroupBox2.Text.Replace("Time Entry", gs_TimeEntry_CusLabels(0))
        Label7.Text = gs_Employee_CusLabels(0)
        Label8.Text = gs_Project_CusLabels(0)
        Label9.Text = gs_ActivityCode_CusLabels(0)
    End Sub
End Class
