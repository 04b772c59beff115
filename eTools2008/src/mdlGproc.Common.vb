Option Strict Off
Option Explicit On

Imports System.Text.RegularExpressions
Imports Infragistics.Win.UltraWinTabControl

''' <summary>
''' The kind of company database chosen in frmOptionDlg.
''' </summary>
Public Enum SelectedOptions
    AccessOption = 0
    SQLOption = 1
End Enum

''' <summary>
''' Whether this copy runs as a demo (gi_DemoVersion).
''' </summary>
Public Enum Demo
    IsNO_Demo = 0
End Enum

Partial Module mdlGproc

    ' Nothing sets another value, so this copy never runs as a demo.
    Public gi_DemoVersion As Integer = Demo.IsNO_Demo

    ' The captions of the entities, as the screens show them: (0) for one, (1) for many.
    ' gp_FillCustomLabelsArrays fills them.
    Public gs_Employee_CusLabels() As String
    Public gs_Vendor_CusLabels() As String
    Public gs_Client_CusLabels() As String
    Public gs_Project_CusLabels() As String
    Public gs_ActivityCode_CusLabels() As String
    Public gs_ExpenseCode_CusLabels() As String
    Public gs_TimeEntry_CusLabels() As String
    Public gs_ExpenseLog_CusLabels() As String
    Public gs_Budget_Cuslabels() As String

    ''' <summary>
    ''' Shows the exception's message in a message box under the caption. lb_WriteLog is True
    ''' where the error comes from a screen's own handling; then the message is also written to
    ''' the log file. The database and registry procedures pass False: WriteToLogFile closes the
    ''' global connection, which they may still be using.
    ''' </summary>
    Public Sub gp_ExceptionHandler(ByVal ex As System.Exception, ByVal lb_WriteLog As Boolean, Optional ByVal ls_Caption As String = "")

        MessageBox.Show(ex.Message, ls_Caption, MessageBoxButtons.OK, CType(msgInfoOK, MessageBoxIcon))

        If lb_WriteLog = True Then
            WriteToLogFile(ls_Caption & " - " & ex.Message, EventLogEntryType.Error, "Source = " & ex.Source, "Stack = " & ex.StackTrace)
        End If

    End Sub

    ''' <summary>
    ''' Opens the help file (gsHelpFilePath) at the topic with the given context id. A missing file
    ''' is reported by the help viewer, not here.
    ''' </summary>
    Public Sub gp_ShowHelp(ByVal li_HelpID As Integer, ByVal lo_Form As Form)
        Help.ShowHelp(lo_Form, gsHelpFilePath, HelpNavigator.TopicId, CStr(li_HelpID))
    End Sub

    ''' <summary>
    ''' Gives a screen's tab control the common look: the selected tab in bold.
    ''' </summary>
    Public Sub gp_SetTabs(ByRef lo_TabControl As UltraTabControl)
        lo_TabControl.SelectedTabAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
    End Sub

    ''' <summary>
    ''' True when the text is one e-mail address (name@domain.tld). Spaces around it, as splitting
    ''' a list at its commas leaves them, are ignored.
    ''' </summary>
    Public Function gf_ValidateEmailAddress(ByVal ls_Address As String) As Boolean
        Return Regex.IsMatch((ls_Address & "").Trim, "^[\w.%+'-]+@[\w-]+(\.[\w-]+)*\.[A-Za-z]{2,}$")
    End Function

    ''' <summary>
    ''' Closes the company file and ends the program at once.
    ''' </summary>
    Public Sub EndApp()
        If cnGlobal.State = ConnectionState.Open Then
            cnGlobal.Close()
        End If
        End
    End Sub

    ''' <summary>
    ''' Fills the caption arrays. The company file holds no captions of its own for these
    ''' entities, so each gets its plain name.
    ''' </summary>
    Public Sub gp_FillCustomLabelsArrays()
        gs_Employee_CusLabels = New String() {"Employee", "Employees"}
        gs_Vendor_CusLabels = New String() {"Vendor", "Vendors"}
        gs_Client_CusLabels = New String() {"Client", "Clients"}
        gs_Project_CusLabels = New String() {"Project", "Projects"}
        gs_ActivityCode_CusLabels = New String() {"Activity", "Activities"}
        gs_ExpenseCode_CusLabels = New String() {"Expense", "Expenses"}
        gs_TimeEntry_CusLabels = New String() {"Time Entry", "Time Entries"}
        gs_ExpenseLog_CusLabels = New String() {"Expense Entry", "Expense Entries"}
        gs_Budget_Cuslabels = New String() {"Budget", "Budgets"}
    End Sub

    ''' <summary>
    ''' Puts the captions on the navigator's send items: the explorer bar's Send Data group and
    ''' the Send Data menu. Called at its load and after another company file is opened.
    ''' </summary>
    Public Sub fp_CustomLabelsOnNavigatorLoad()
        With frmNavigator.DefInstance.UltraExplorerBar1.Groups("SendData")
            .Items("mnuSendTE").Text = gs_TimeEntry_CusLabels(1)
            .Items("mnuSendEE").Text = gs_ExpenseLog_CusLabels(1)
            .Items("mnuSendEmployees").Text = gs_Employee_CusLabels(1)
            .Items("mnuSendVendors").Text = gs_Vendor_CusLabels(1)
            .Items("mnuSendClients").Text = gs_Client_CusLabels(1)
            .Items("mnuSendActivityCodes").Text = gs_ActivityCode_CusLabels(0) & " Codes"
            .Items("mnuSendExpenseCodes").Text = gs_ExpenseCode_CusLabels(0) & " Codes"
            .Items("mnuSendProjects").Text = gs_Project_CusLabels(1)
            .Items("mnuSendProjectCtrl").Text = gs_Project_CusLabels(0) & " Control"
        End With
        With frmNavigator.DefInstance.UltraToolbarsManager1
            .Tools("mnuSendTE").SharedProps.Caption = gs_TimeEntry_CusLabels(1) & " ..."
            .Tools("mnuSendEE").SharedProps.Caption = gs_ExpenseLog_CusLabels(1) & " ..."
            .Tools("mnuSendEmployees").SharedProps.Caption = gs_Employee_CusLabels(1) & " ..."
            .Tools("mnuSendVendors").SharedProps.Caption = gs_Vendor_CusLabels(1) & " ..."
            .Tools("mnuSendClients").SharedProps.Caption = gs_Client_CusLabels(1) & " ..."
            .Tools("mnuSendActivityCodes").SharedProps.Caption = gs_ActivityCode_CusLabels(0) & " Codes ..."
            .Tools("mnuSendExpenseCodes").SharedProps.Caption = gs_ExpenseCode_CusLabels(0) & " Codes ..."
            .Tools("mnuSendProjects").SharedProps.Caption = gs_Project_CusLabels(1) & " ..."
            .Tools("mnuSendProjectCtrl").SharedProps.Caption = gs_Project_CusLabels(0) & " Control ..."
        End With
    End Sub

End Module
