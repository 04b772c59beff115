' Acts as the main window that hosts the time-entry, expense-entry, update and receive forms as
' MDI children, reached through each form's shared DefInstance and tracked by the global IsLoaded_
' flags. Toolbar tool clicks and explorer-bar item clicks both route to SendTimeEntry,
' SendExpenseEntry, SendOtherData or ReceiveData, and opening one child first closes the children
' it replaces. Construction runs InitializeComponent, then form_load to restore the saved
' position, then the Load event, which may prompt for a download and arms the repeating download
' timer. Closing asks for confirmation, and then the Closed handler logs off, saves the window
' state, may run one last download by schedule and closes every child.
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinExplorerBar
Public Class frmNavigator
    Inherits System.Windows.Forms.Form
    Dim fb_GlowisON As Boolean
    Dim fl_Top As Long
    Dim fl_Left As Long
    ''' <summary>
    ''' Time of the last automatic download. Load sets it ten days back, and each download run by
    ''' the timer moves it to Now.
    ''' </summary>
    Private fv_lastQueryTime


    ''' <summary>
    ''' These late-bound values are recomputed on every timer tick: the interval in minutes, the
    ''' whole minutes and seconds since fv_lastQueryTime, and the seconds left before the interval
    ''' is reached.
    ''' </summary>
    Private lv_NotifyMinutes
    Private lv_MinuteDiff
    Private lv_SecDiff
    Private lv_NextNotifySec

    Dim Msg As String
    Dim li_response As Integer

    Private Shared m_vb6FormDefInstance As frmNavigator
    ''' <summary>
    ''' True only while the DefInstance getter is constructing a new form, which includes the
    ''' form_load call made by the constructor.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Builds a new form when there is none or the previous one was disposed, so callers always get
    ''' a live window. Setting it to Nothing, as the Closed handler does, makes the next read
    ''' construct a fresh form.
    ''' </summary>
    Public Shared Property DefInstance() As frmNavigator
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmNavigator()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmNavigator)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent must come first because form_load sets Top, Left and WindowState on the
    ''' initialized form. This work happens before the Load event fires.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        form_load()
    End Sub

    ''' <summary>
    ''' Shows the time-entry form inside this window and keeps it. It then closes the expense,
    ''' update and receive forms if their flags say they are loaded, and clears their default
    ''' instances so that later access builds new ones.
    ''' </summary>
    Private Sub SendTimeEntry()
        Try

            ' The Finally block restores the default cursor, so the wait cursor does not stay
            ' after an exception.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' MdiParent is assigned before Show so that the form opens inside this window and not
            ' as a separate top-level window.
            frmMaintime.DefInstance.MdiParent = Me
            frmMaintime.DefInstance.Show()
            frmMaintime.DefInstance.Focus()

            If IsLoaded_frmMainExpense Then
                ' Close comes first and the instance is then set to Nothing, so the next
                ' DefInstance read constructs a new form.
                frmMainExpense.DefInstance.Close()
                frmMainExpense.DefInstance = Nothing
            End If

            If IsLoaded_frmMainUpdate Then
                frmMainUpdate.DefInstance.Close()
                frmMainUpdate.DefInstance = Nothing
            End If

            If IsLoaded_frmMainReceive Then
                frmeToolsReceive.DefInstance.Close()
                frmeToolsReceive.DefInstance = Nothing
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")

        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same pattern as SendTimeEntry, but it leaves the time-entry form open and closes
    ''' only the update and receive forms.
    ''' </summary>
    Private Sub SendExpenseEntry()
        Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            frmMainExpense.DefInstance.MdiParent = Me
            frmMainExpense.DefInstance.Show()
            frmMainExpense.DefInstance.Focus()

            If IsLoaded_frmMainUpdate Then
                frmMainUpdate.DefInstance.Close()
                frmMainUpdate.DefInstance = Nothing
            End If

            If IsLoaded_frmMainReceive Then
                frmeToolsReceive.DefInstance.Close()
                frmeToolsReceive.DefInstance = Nothing
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")

        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Closes the time, expense and receive forms before the update form is shown. It then selects
    ''' the update form's tab from the data code, for example "AC" selects "Activity Codes" and "PC"
    ''' selects "Project Control". An unrecognised code shows the form without changing the tab.
    ''' </summary>
    Private Sub SendOtherData(ByVal data As String)
        Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            If IsLoaded_frmMainTime Then
                frmMaintime.DefInstance.Close()
                frmMaintime.DefInstance = Nothing
            End If

            If IsLoaded_frmMainExpense Then
                frmMainExpense.DefInstance.Close()
                frmMainExpense.DefInstance = Nothing
            End If

            If IsLoaded_frmMainReceive Then
                frmeToolsReceive.DefInstance.Close()
                frmeToolsReceive.DefInstance = Nothing
            End If


            frmMainUpdate.DefInstance.MdiParent = Me
            frmMainUpdate.DefInstance.Show()
            frmMainUpdate.DefInstance.Focus()


            ' Both "Employees" and "Vendors" go to the same Employee/Vendor tab. They differ only
            ' in the option chosen and in which "do not send" checkbox is visible.
            If data = "Employees" Then

                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Employee/Vendor").Selected = True

                frmMainUpdate.DefInstance.OptEmployee.Checked = True

                ' PerformClick raises the option's Click event, so its click handler runs as if
                ' the user had chosen it. Setting Checked alone does not do that.
                frmMainUpdate.DefInstance.OptEmployee.PerformClick()

                ' The caption comes from the first custom employee label, so with a label of
                ' "Staff" it reads "Do not send Staff &List", with L as the access key. The
                ' integer Visible values convert to False (0) and True (1).
                frmMainUpdate.DefInstance.ChkEmpVen.Text = "Do not send " & gs_Employee_CusLabels(0) & " &List"
                frmMainUpdate.DefInstance.chkVendor.Visible = 0
                frmMainUpdate.DefInstance.ChkEmpVen.Visible = 1

                frmMainUpdate.DefInstance.Frev1.Enabled = True
                frmMainUpdate.DefInstance.Frev2.Enabled = True
                frmMainUpdate.DefInstance.Frev3.Enabled = True

            ElseIf data = "Vendors" Then

                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Employee/Vendor").Selected = True

                frmMainUpdate.DefInstance.OptVendor.Checked = True
                ' The employee checkbox is cleared before switching to vendors, so a tick left
                ' over from the employee view is not carried along while that box is hidden.
                frmMainUpdate.DefInstance.ChkEmpVen.Checked = 0
                frmMainUpdate.DefInstance.OptVendor.PerformClick()

                frmMainUpdate.DefInstance.chkVendor.Visible = 1
                frmMainUpdate.DefInstance.ChkEmpVen.Visible = 0

                frmMainUpdate.DefInstance.Frev1.Enabled = True
                frmMainUpdate.DefInstance.Frev2.Enabled = True
                frmMainUpdate.DefInstance.Frev3.Enabled = True

            ElseIf data = "Clients" Then

                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Client List").Selected = True

            ElseIf data = "AC" Then

                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Activity Codes").Selected = True

            ElseIf data = "EC" Then

                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Expense Codes").Selected = True

            ElseIf data = "Projects" Then

                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Project List").Selected = True

            ElseIf data = "PC" Then

                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Project Control").Selected = True

            ElseIf data = "TER" Then

                frmMainUpdate.DefInstance.UltraTabControl1.Tabs("Terms").Selected = True

            End If


        Catch ex As Exception

            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")

        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Called from the constructor, not from the Load event. It sets the loaded flag and AppPath,
    ''' then restores the window from the registry.
    ''' </summary>
    Private Sub form_load()
        Try
            Isloaded_FrmNavigator = True
            AppPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath)

            ' Saved State "2" means the window was maximized on exit. Any other value, including
            ' the "0" default on first run, restores Top and Left, which fall back to ll_Top and
            ' ll_frmLeft.
            If gf_GetRegSetting(gs_BQKey, Me.Name, "State", "0") <> "2" Then
                ' CInt raises an exception for a non-numeric stored value. The handler then
                ' reports it, and the window keeps its designer position.
                Me.Top = CInt(gf_GetRegSetting(gs_BQKey, Me.Name, "Top", CStr(ll_Top)))
                Me.Left = CInt(gf_GetRegSetting(gs_BQKey, Me.Name, "Left", CStr(ll_frmLeft)))
                Application.DoEvents()
            Else
                Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
            End If
            Application.DoEvents()

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Runs after the close has been confirmed in frmNavigator_Closing. It logs off, saves the
    ''' window state, chooses whether a scheduled download runs now, and then closes every child
    ''' form.
    ''' </summary>
    Private Sub frmNavigator_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Dim li_response As Integer
        Dim ls_download_exit
        Dim ls_download_never
        Dim ls_download_daily
        Dim ls_download_weekly
        Dim ls_download_monthly
        Dim ll_weekday
        Dim ll_day
        Dim ls_Day_Flag

        Dim lv_Temp1

        Dim li_datediff As Integer

        Dim ls_auto_down As String
        Dim ls_Key_Flag As String
        Dim ls_weeklyday As String

        Try
            ' The logoff is recorded first. If it throws, the Catch skips every later step,
            ' including the position save and the download.
            li_response = gf_UserLog(gs_UserID, "LOGOFF")

            'Save position of form
            If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
                ' Top and Left are saved only from the Normal state. A maximized window stores
                ' just State 2 and keeps the last normal coordinates, and a minimized window saves
                ' nothing.
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Top", CStr(Top))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "Left", CStr(Left))
                gf_SaveRegSetting(gs_BQKey, Me.Name, "State", CStr(0))
            End If
            If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
                gf_SaveRegSetting(gs_BQKey, Me.Name, "State", CStr(2))
            End If

            ' Picks one schedule. A true EXIT setting wins over NEVER, and NEVER wins over the
            ' rest. Among daily, weekly and monthly, each later check overwrites the earlier one,
            ' so monthly beats weekly and weekly beats daily. For example, DAILY and WEEKLY both
            ' true with WEEKLYON "friday" gives "WEEKLYON" with key "friday".
            ls_download_exit = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_EXIT", "FALSE")
            If UCase(ls_download_exit) = "TRUE" Then
                ls_auto_down = "EXIT"
            Else
                ls_download_never = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_NEVER", "FALSE")
                If UCase(ls_download_never) = "TRUE" Then
                    ls_auto_down = "NEVER"
                Else

                    ls_download_daily = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", "FALSE")

                    If UCase(ls_download_daily) = "TRUE" Then
                        ls_auto_down = "DAILY"
                    End If

                    ls_download_weekly = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_WEEKLY", "FALSE")

                    If UCase(ls_download_weekly) = "TRUE" Then
                        ls_auto_down = "WEEKLY"
                    End If

                    ls_weeklyday = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_WEEKLYON", "")

                    ' This rule and the next one cannot both apply. The first turns "WEEKLY" into
                    ' "WEEKLYON", and the second then applies only when no weekday is stored, in
                    ' which case MONDAY is used.
                    If ls_weeklyday <> "" And ls_auto_down = "WEEKLY" Then
                        ls_auto_down = "WEEKLYON"
                        ls_Key_Flag = ls_weeklyday
                    End If

                    If UCase(ls_weeklyday) = "" And ls_auto_down = "WEEKLY" Then
                        ls_auto_down = "WEEKLYON"
                        ls_Key_Flag = "MONDAY"
                    End If

                    ls_download_monthly = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_MONTHLY", "FALSE")

                    If UCase(ls_download_monthly) = "TRUE" Then
                        ls_auto_down = "MONTHLY"
                    End If

                    ' The stored day number is read into ll_day as text. The variable is reused
                    ' below for today's day of the month.
                    ll_day = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAYON", "")

                    ' As with the weekday, a missing day defaults to "1", so a monthly schedule
                    ' with no day downloads on the first of the month.
                    If UCase(ll_day) <> "" And ls_auto_down = "MONTHLY" Then
                        ls_auto_down = "DAYON"
                        ls_Day_Flag = ll_day
                    End If

                    If UCase(ll_day) = "" And ls_auto_down = "MONTHLY" Then
                        ls_auto_down = "DAYON"
                        ls_Day_Flag = "1"
                    End If

                End If
            End If

            ' li_datediff = -1 means download now. It starts at 0, so "NEVER", "DAILY" and an
            ' empty schedule all skip the download on exit.
            Select Case ls_auto_down
                Case "EXIT"
                    li_datediff = -1
                Case "NEVER"
                    li_datediff = 0
                Case "WEEKLYON"
                    ' With vbSunday as the first day, Weekday returns 1 for Sunday through 7 for
                    ' Saturday. That number maps to an uppercase name compared with UCase of the
                    ' stored day, so on a Friday (6) a stored "friday" matches.
                    ll_weekday = Weekday(Now, vbSunday)

                    Select Case ll_weekday
                        Case vbSunday
                            lv_Temp1 = "SUNDAY"
                        Case vbMonday
                            lv_Temp1 = "MONDAY"
                        Case vbTuesday
                            lv_Temp1 = "TUESDAY"
                        Case vbWednesday
                            lv_Temp1 = "WEDNESDAY"
                        Case vbThursday
                            lv_Temp1 = "THURSDAY"
                        Case vbFriday
                            lv_Temp1 = "FRIDAY"
                        Case vbSaturday
                            lv_Temp1 = "SATURDAY"
                    End Select

                    If UCase(ls_Key_Flag) = lv_Temp1 Then
                        li_datediff = -1
                    End If
                Case "DAYON"
                    ' Val turns the stored text into a number and compares it with today's day of
                    ' the month. For example, "15" matches only on the 15th, and a day past the
                    ' month's last day does not match in that month.
                    ll_day = Now.Day
                    If ll_day = Val(ls_Day_Flag) Then
                        li_datediff = -1
                    End If
            End Select

            If li_datediff = -1 Then
                ' When the AskMe setting is "1", the user confirms first. Otherwise the download
                ' starts without a prompt. Only this exit path passes True as the second
                ' ReceiveData argument.
                If gf_GetRegSetting(gs_BQKey, "GENERAL", "AskMe", "0") = "1" Then
                    Dim Msg As String
                    Msg = " Reminder: Do you want to check your mail, for" & vbLf
                    Msg = Msg & " eTool attachment files? "
                    Dim response As Integer
                    response = MsgBox(Msg, vbQuestion + vbYesNo, "eTools Download Reminder...")
                    If response = MsgBoxResult.Yes Then ReceiveData("Download", True)
                Else
                    ReceiveData("Download", True)
                End If
            End If

            ' The navigator's loaded flag is cleared before its children close.
            Isloaded_FrmNavigator = False

            ' Unlike the Send methods, this step closes the children without clearing their
            ' default instances.
            If IsLoaded_frmMainTime Then
                frmMaintime.DefInstance.Close()
            End If

            If IsLoaded_frmMainExpense Then
                frmMainExpense.DefInstance.Close()
            End If

            If IsLoaded_frmMainUpdate Then
                frmMainUpdate.DefInstance.Close()
            End If

            If IsLoaded_frmMainReceive Then
                frmeToolsReceive.DefInstance.Close()
            End If

            ' Clears the shared instance so that a later DefInstance read builds a new navigator
            ' and does not return this closed one.
            DefInstance = Nothing

            WriteToLogFile("User logged in = " & gs_UserID, EventLogEntryType.Information, "Application Path = " & gs_directory, "Database Worked on = " & gs_DBName)

        Catch pException As Exception
            gp_ExceptionHandler(pException, False, "BillQuick eTools 2008")
        End Try

    End Sub

    ''' <summary>
    ''' Custom label arrays are filled before the navigator applies them to its own controls,
    ''' because the second call reads those arrays.
    ''' </summary>
    Private Sub frmNavigator_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'Call shows and fills all custom labels related comboboxes on add/update screens
        gp_FillCustomLabelsArrays()

        'This procedure will add all custom lables to the Text property of the compobox and all its related listbox.
        fp_CustomLabelsOnNavigatorLoad()


        ' Shows the shared default instance before any download prompt, so the dialog appears over
        ' a visible window.
        DefInstance.Show()

        txtNotifyMinutes.Text = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", "60")

        ' OLE Automation dates count days, so subtracting 10 gives a time ten days earlier. The
        ' first timer tick then finds about 14400 elapsed minutes, which is past any usual
        ' interval such as 60, and downloads at once.
        fv_lastQueryTime = DateTime.FromOADate(VB.Now().ToOADate - 10)

        gs_DllPath = gf_GetRegSetting(gs_BQKey, "GENERAL", "FOLDER_LOC", "")

        '-- auto reminder to download attachments
        Dim response As Integer
        ' The value is upper-cased before comparing, so "true", "True" and "TRUE" all start a
        ' download at startup.
        Dim lastsetting As Object = gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_STARTUP", "false")

        If CStr(lastsetting).ToUpper = "TRUE" Then
            If gf_GetRegSetting(gs_BQKey, "GENERAL", "AskMe", "0") = "1" Then
                Dim Msg As String
                Msg = " Reminder: Do you want to check your mail, for" & vbLf
                Msg = Msg & " eTool attachment files? "
                response = MsgBox(Msg, vbQuestion + vbYesNo, "eTools Message")
                If response = MsgBoxResult.Yes Then ReceiveData("Download", False)
            Else
                ReceiveData("Download", False)
            End If
            lastsetting = ""
        End If

        ' The timer is enabled only when daily download is on and a minute value is stored. The
        ' interval itself is checked on each tick, not here.
        lastsetting = gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_DAILY", "false")
        Dim timerseconds As Object = gf_GetRegSetting(gs_BQKey, "FrmStartup", "DOWNLOAD_DAILY_MIN", "60")

        If timerseconds <> "" Then
            If CStr(lastsetting).ToUpper = "TRUE" Then
                tmrTC.Enabled = True
            End If
        End If

        StatusStrip1.Items(0).Text = "eTools Navigation Screen"

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs the repeating download. gi_TimerinProgress stops a tick that arrives while an earlier
    ''' tick's prompt or download is still pumping messages.
    ''' </summary>
    Private Sub tmrTC_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrTC.Tick

        If gi_TimerinProgress Then Return
        ' From here on, a runtime error moves to the next statement and is not raised.
        On Error Resume Next
        Dim lastsetting = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", "")
        ' Only the exact text "False" stops the tick at this point. Any other value, including an
        ' empty one, continues.
        If CStr(lastsetting) = "False" Then Return
        ' The interval is re-read from the registry on every tick, so a change saved elsewhere
        ' applies without a restart. An empty value or "0" turns the check off.
        txtNotifyMinutes.Text = gf_GetRegSetting(gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", "60")
        lv_NotifyMinutes = Trim(txtNotifyMinutes.Text)
        If (lv_NotifyMinutes = "") Or (lv_NotifyMinutes = "0") Then Return

        ' For example, with an interval of 60 and the last download exactly 45 minutes ago,
        ' MinuteDiff is 45, SecDiff is 2700 and NextNotifySec is 3600 - 2700 = 900. Because 45 <
        ' 60, the tick exits.
        lv_MinuteDiff = DateDiff(DateInterval.Minute, fv_lastQueryTime, Now)
        lv_SecDiff = DateDiff(DateInterval.Second, fv_lastQueryTime, Now)
        lv_NextNotifySec = (lv_NotifyMinutes * 60) - lv_SecDiff


        If lv_MinuteDiff >= CInt(lv_NotifyMinutes) Then
            gi_TimerinProgress = True

            Cursor.Current = Cursors.WaitCursor
            ' If a receive load is already flagged, the tick ends here without downloading.
            If gb_frmreceiveLoad = False Then
                gb_frmreceiveLoad = True
                ' The time is reset both before and after the prompt, so the next interval counts
                ' from when the prompt or download finished. Answering No also restarts the full
                ' interval.
                fv_lastQueryTime = Now

                If gf_GetRegSetting(gs_BQKey, "GENERAL", "AskMe", "0") = "1" Then
                    Dim Msg As String
                    Dim response As Integer
                    Msg = " Reminder: Do you want to check your mail, for" & vbLf
                    Msg = Msg & " eTool attachment files? "
                    response = MsgBox(Msg, vbQuestion + vbYesNo, "Email Reminder")
                    If response = MsgBoxResult.Yes Then ReceiveData("Download", False)
                    Cursor.Current = Cursors.Default
                    fv_lastQueryTime = Now
                Else
                    ReceiveData("Download", False)
                    Cursor.Current = Cursors.Default
                    fv_lastQueryTime = Now
                End If
            Else
                Exit Sub
            End If

        Else
            Exit Sub
        End If

        ' Both flags are cleared only on the path that ran the prompt or the download.
        gb_frmreceiveLoad = False
        gi_TimerinProgress = False

        On Error Resume Next
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Dispatches a toolbar tool by key. Each Send or Receive case runs the action and then mirrors
    ''' it in the explorer bar: it selects and expands the matching group if that group is not
    ''' selected, and activates the item with the same key. An exception not handled inside a case
    ''' ends the handler without a message.
    ''' </summary>
    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick

        Dim ls_Seeked As String, ls_LogOff As String

        Try
            Select Case e.Tool.Key

                Case "mnuSelectBQStandard"
                    gp_SelectDatabase("Access")

                Case "mnuSelectBQSQLServer"
                    gp_SelectDatabase("SQL")

                ' Closes the open child forms before the setup wizard runs modally. gp_cnGlobal is
                ' called only after the wizard has closed.
                Case "mnuStartupWizard"

                    If IsLoaded_frmMainTime Then
                        frmMaintime.DefInstance.Close()
                    End If

                    If IsLoaded_frmMainExpense Then
                        frmMainExpense.DefInstance.Close()
                    End If

                    If IsLoaded_frmMainUpdate Then
                        frmMainUpdate.DefInstance.Close()
                    End If

                    If IsLoaded_frmMainReceive Then
                        frmeToolsReceive.DefInstance.Close()
                    End If

                    Dim ofrmStartUp As New FrmStartUp 'RUN SETUP WIZARD FRM.
                    ofrmStartUp.ShowDialog()
                    ofrmStartUp.Close()

                    Call gp_cnGlobal(True, "")

                ' Asks for the supervisor password. A blank entry does nothing, a wrong one shows
                ' a permission message, and a correct one opens the user management dialog,
                ' configured with the current connection string and fixed product values and
                ' disposed afterwards.
                Case "mnuLicUsr"

                    Dim lv_Right As Boolean
                    Dim pstrData As String
                    Dim frmPwd As frmPrompt

                    lv_Right = False

                    frmPwd = New frmPrompt
                    frmPwd.TopMost = True
                    frmPwd.Text = "Supervisor Login!"
                    frmPwd.Label1.Text = "Please Enter Password for Supervisor:"
                    frmPwd.ShowDialog()

                    pstrData = frmPwd.TextBox1.Text.Trim

                    If pstrData <> "" Then
                        lv_Right = checkLogin("SUPERVISOR", pstrData)

                        If lv_Right = True Then
                            Dim g As BQUserManagment90.frmUserManagment = New BQUserManagment90.frmUserManagment()
                            g.connectionString = gs_ConnectString
                            g.gs_prodVersion = "08"
                            g.gs_ProdCode = "ET"
                            g.gs_GroupHelpMapID = 64
                            g.gsHelpFilePath = "\eTools9.chm"
                            g.gsDwData = 63

                            g.ShowDialog()
                            g.Dispose()
                        Else
                            MessageBox.Show("You do not have permission to view this screen!", "eTools Licensing & User Management Console", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If

                Case "mnuRegistration"

                    ls_LogOff = "Company Name: " & gs_CoName & vbNewLine
                    ls_LogOff = ls_LogOff & "Enter Registration Key:"

                    ' InputBox returns an empty string on Cancel, so Cancel and a blank key both
                    ' skip validation.
                    ls_Seeked = InputBox(ls_LogOff, "Registration Key", "")
                    ls_Seeked = Trim(ls_Seeked)

                    If ls_Seeked <> "" Then
                        gp_ValidateRegistration(ls_Seeked)
                    End If


                Case "mnuLogin"

                    ' The flag is True only while the password dialog is open from this menu, and
                    ' it is reset as soon as the dialog returns.
                    gb_ClickedFromLoginMenu = True

                    frmPassword.DefInstance.ShowDialog()

                    gb_ClickedFromLoginMenu = False

                Case "mnuExit"

                    ' Close raises the Closing confirmation, and then the Closed handler, if the
                    ' close is not cancelled.
                    Me.Close()


                Case "mnuSendTE"

                    SendTimeEntry()


                    If UltraExplorerBar1.Groups("SendData").Selected = False Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("SendData").Items("mnuSendTE").Active = True


                Case "mnuSendEE"

                    SendExpenseEntry()

                    If UltraExplorerBar1.Groups("SendData").Selected = False Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("SendData").Items("mnuSendEE").Active = True


                Case "mnuSendEmployees"

                    SendOtherData("Employees")

                    If UltraExplorerBar1.Groups("SendData").Selected = False Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("SendData").Items("mnuSendEmployees").Active = True

                Case "mnuSendVendors"

                    SendOtherData("Vendors")

                    If UltraExplorerBar1.Groups("SendData").Selected = False Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("SendData").Items("mnuSendVendors").Active = True


                Case "mnuSendClients"

                    SendOtherData("Clients")

                    If UltraExplorerBar1.Groups("SendData").Selected = False Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("SendData").Items("mnuSendClients").Active = True

                Case "mnuSendActivityCodes"

                    SendOtherData("AC")

                    If UltraExplorerBar1.Groups("SendData").Selected = False Then

                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("SendData").Items("mnuSendActivityCodes").Active = True

                Case "mnuSendExpenseCodes"

                    SendOtherData("EC")

                    If UltraExplorerBar1.Groups("SendData").Selected = False Then

                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("SendData").Items("mnuSendExpenseCodes").Active = True


                Case "mnuSendProjects"

                    SendOtherData("Projects")

                    If UltraExplorerBar1.Groups("SendData").Selected = False Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("SendData").Items("mnuSendProjects").Active = True

                Case "mnuSendProjectCtrl"

                    SendOtherData("PC")

                    If UltraExplorerBar1.Groups("SendData").Selected = False Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("SendData").Items("mnuSendProjectCtrl").Active = True

                Case "mnuDownloademail"

                    ReceiveData("Download", False)

                    If UltraExplorerBar1.Groups("ReceiveData").Selected = False Then

                        UltraExplorerBar1.Groups("ReceiveData").Selected = True
                        UltraExplorerBar1.Groups("ReceiveData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("ReceiveData").Items("mnuDownloademail").Active = True

                Case "mnuReceiveEmail"

                    ReceiveData("Receive", False)

                    If UltraExplorerBar1.Groups("ReceiveData").Selected = False Then

                        UltraExplorerBar1.Groups("ReceiveData").Selected = True
                        UltraExplorerBar1.Groups("ReceiveData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("ReceiveData").Items("mnuReceiveEmail").Active = True

                ' The tool key "mnuDownloadSettings" activates the explorer item
                ' "mnuEmailSettings". That is the key ItemClick maps to ReceiveData("Settings").
                Case "mnuDownloadSettings"

                    ReceiveData("Settings", False)

                    If UltraExplorerBar1.Groups("ReceiveData").Selected = False Then

                        UltraExplorerBar1.Groups("ReceiveData").Selected = True
                        UltraExplorerBar1.Groups("ReceiveData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("ReceiveData").Items("mnuEmailSettings").Active = True

                Case "mnuReceiveRules"

                    ReceiveData("Rules", False)

                    If UltraExplorerBar1.Groups("ReceiveData").Selected = False Then

                        UltraExplorerBar1.Groups("ReceiveData").Selected = True
                        UltraExplorerBar1.Groups("ReceiveData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("ReceiveData").Items("mnuReceiveRules").Active = True

                Case "mnuEmailSettingsAndOptions"
                    ' A new settings dialog is created on each click and disposed after it closes
                    ' modally.
                    Dim ofrmEmailSetting As New frmEmailSettings

                    If UltraExplorerBar1.Groups("Options").Selected = False Then

                        UltraExplorerBar1.Groups("Options").Selected = True
                        UltraExplorerBar1.Groups("Options").Expanded = True
                    End If
                    UltraExplorerBar1.Groups("Options").Items("mnuEmailSettingsAndOptions").Active = True

                    ofrmEmailSetting.ShowDialog()
                    ofrmEmailSetting.Dispose()

                Case "mnuHelpIndex"
                    Try
                        gp_ShowHelp(1, Me)
                    Catch pException As Exception    'And catch any other exceptions
                        gp_ExceptionHandler(pException, False, "BillQuick eTools 2008")
                    End Try

                Case "mnuCheckUpdates"

                    Try

                        gp_GetUpdates(False)

                    Catch pException As Exception
                        gp_ExceptionHandler(pException, False, "BillQuick eTools 2008")
                    Finally
                        ' Restores the cursor even when the update check throws.
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    End Try

                Case "mnuSendTerms"

                    SendOtherData("TER")

                    If UltraExplorerBar1.Groups("SendData").Selected = False Then
                        UltraExplorerBar1.Groups("SendData").Selected = True
                        UltraExplorerBar1.Groups("SendData").Expanded = True
                    End If

                    UltraExplorerBar1.Groups("SendData").Items("mnuSendTerms").Active = True

                Case "mnuAbout"

                    Try
                        ' Reuses the splash form as an About box: the progress bar and label are
                        ' hidden and the close button is shown. It is shown modelessly, so the
                        ' navigator stays usable.
                        Dim frm As frmsplash
                        Cursor.Current = Cursors.WaitCursor
                        frm = New frmsplash

                        If Not frm Is Nothing Then
                            frm.pbar.Visible = False
                            frm.lblProgress.Visible = False
                            frm.cmdClose.Visible = True
                            frm.Visible = True
                            frm.Show()
                            frm.BringToFront()
                        End If
                    Catch ex As Exception
                        gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
                    Finally
                        Cursor.Current = Cursors.Default
                    End Try

            End Select

        Catch e1 As Exception
        Finally
            ' Runs after every tool click, whether it succeeds or fails, so explorer-bar events
            ' are always enabled again when the handler ends.
            UltraExplorerBar1.EventManager.AllEventsEnabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches an explorer-bar item by key to the same actions as the toolbar. It does not
    ''' re-select the item, because the user has just clicked it. Exceptions are discarded without a
    ''' message.
    ''' </summary>
    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try

            Select Case e.Item.Key

                Case "mnuSendTE"
                    SendTimeEntry()
                Case "mnuSendEE"
                    SendExpenseEntry()
                Case "mnuSendEmployees"
                    SendOtherData("Employees")
                Case "mnuSendVendors"
                    SendOtherData("Vendors")
                Case "mnuSendClients"
                    SendOtherData("Clients")
                Case "mnuSendActivityCodes"
                    SendOtherData("AC")
                Case "mnuSendExpenseCodes"
                    SendOtherData("EC")
                Case "mnuSendProjects"
                    SendOtherData("Projects")
                Case "mnuSendProjectCtrl"
                    SendOtherData("PC")
                Case "mnuSendTerms"
                    SendOtherData("TER")
                Case "mnuDownloademail"
                    ReceiveData("Download", False)
                Case "mnuReceiveEmail"
                    ReceiveData("Receive", False)
                Case "mnuEmailSettings"
                    ReceiveData("Settings", False)
                Case "mnuReceiveRules"
                    ReceiveData("Rules", False)
                Case "mnuEmailSettingsAndOptions"
                    Dim ofrmEmailSetting As New frmEmailSettings
                    ofrmEmailSetting.ShowDialog()
                    ofrmEmailSetting.Dispose()
            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmNavigator_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Answering No cancels the close and keeps the navigator marked as loaded. Yes lets the
        ' Closed handler run.
        If MessageBox.Show("Are you sure you want to exit eTools?", "Alert...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Isloaded_FrmNavigator = True
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Shows the password dialog on the first activation when security is on. Because
    ''' gb_blnPassDialogShown is set afterwards, later activations skip it. On error, execution
    ''' continues with the next statement.
    ''' </summary>
    Private Sub frmNavigator_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        On Error Resume Next

        If gb_blnPassDialogShown Or gs_SecurityOn = False Then Exit Sub
        Call frmPassword.DefInstance.ShowDialog()
        gb_blnPassDialogShown = True

        ' A failed login closes the window and ends the message loop. Close still raises the exit
        ' confirmation in frmNavigator_Closing.
        If gb_Success = False Then
            Me.Close()
            Application.ExitThread()
            Exit Sub
        End If

    End Sub
End Class
