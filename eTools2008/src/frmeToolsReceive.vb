' Declares the state of a Windows Forms dialog whose class is split across partial files: six
' OleDb data adapters, many DataRow arrays, unsized String arrays, Boolean flags and the controls
' placed on the form. None of these fields is initialized here, so adapters and arrays stay
' Nothing until other code of the class assigns them. A shared property hands out one form
' instance, and creates a fresh one whenever the previous instance is missing or has been
' disposed. Option Strict Off lets the rest of the class use late binding and implicit narrowing
' conversions.
Option Strict Off
Option Explicit On
Partial Public Class frmeToolsReceive
#Region ""
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The adapters are fields so they outlive any single method call; each is Nothing until
    ''' assigned, and calling Fill or Update on it before then throws a NullReferenceException.
    ''' </summary>
    Private OleDbDataAdapter_TE As System.Data.OleDb.OleDbDataAdapter
    Private OleDbDataAdapter_EL As System.Data.OleDb.OleDbDataAdapter
    Private OleDbDataAdapter_Cli As System.Data.OleDb.OleDbDataAdapter
    Private OleDbDataAdapter_Emp As System.Data.OleDb.OleDbDataAdapter
    Private OleDbDataAdapter_EmpVen As System.Data.OleDb.OleDbDataAdapter
    Private oleDBDataAdapter_Account As System.Data.OleDb.OleDbDataAdapter

    ''' <summary>
    ''' DataRow() matches the return type of DataTable.Select, so each field can keep one selection
    ''' result between calls; it is Nothing until assigned, so reading its Length first needs a
    ''' check for Nothing.
    ''' </summary>
    Private dRowClient As System.Data.DataRow()
    Private dRowCliContact As System.Data.DataRow()
    Private dRowEmployee As System.Data.DataRow()
    Private dRowEmployee_Grp As System.Data.DataRow()
    Private dRowActivity_Grp As System.Data.DataRow()
    Private dRowExpense_Grp As System.Data.DataRow()
    Private dRowSecurity As System.Data.DataRow()
    Private dRowEmpVen As System.Data.DataRow()
    Private dRowProjCtn As System.Data.DataRow()
    Private dRowTerms As System.Data.DataRow()
    Private dRowActivity As System.Data.DataRow()
    Private dRowExpense As System.Data.DataRow()
    Private dRowProject As System.Data.DataRow()

    Private dRowFsid As System.Data.DataRow()
    Private dRowFsd As System.Data.DataRow()
    Private dRowEFsid As System.Data.DataRow()
    Private dRowEFsd As System.Data.DataRow()
    Private dRowBudget As System.Data.DataRow()
    Private dRowBudgetA As System.Data.DataRow()
    Private dRowBudgetE As System.Data.DataRow()

    Private dRowEGID As System.Data.DataRow()
    Private dRowEGD As System.Data.DataRow()
    Private dRowAGID As System.Data.DataRow()
    Private dRowAGD As System.Data.DataRow()
    Private dRowXGID As System.Data.DataRow()
    Private dRowXGD As System.Data.DataRow()
    Private dRowAcounts As System.Data.DataRow()

    ''' <summary>
    ''' Dim at class level means Private, so a single command reference is shared by all methods of
    ''' the form, and reassigning it in one method changes what the others see.
    ''' </summary>
    Dim cmd As System.Data.OleDb.OleDbCommand

    Private sFind As String
    ''' <summary>
    ''' Integer fields start at 0 for each new form instance and keep their value between calls.
    ''' </summary>
    Private listart As Integer

    Private iFileNum As Integer
    Private sFileName As String
    Private sHoldFilename As String
    ''' <summary>
    ''' These arrays are declared without bounds, so they are Nothing until ReDim or an assignment
    ''' gives them a size; calling UBound on them before that throws.
    ''' </summary>
    Private MyDataArrayClient() As String
    Private MyDataArrayCliContact() As String
    Private MyDataArrayPC() As String
    Private MyDataArrayTER() As String
    Private MyDataArrayEV() As String
    Private MyDataArrayS() As String
    Private MyDataArrayActivity() As String
    Private MyFsDetails() As String
    Private MyEFsdetails() As String
    Private MyDataArrayEFS() As String
    Private MyDataBudget() As String
    Private MyDataBudgetA() As String
    Private MyDataBudgetE() As String
    Private MyDataArrayEG() As String
    Private MyDataArrayEGD() As String
    Private MyDataArrayAG() As String
    Private MyDataArrayAGD() As String
    Private MyDataArrayXG() As String
    Private MyDataArrayXGD() As String
    ''' <summary>
    ''' Like cmd, this Dim field is Private and shared by every method of the form.
    ''' </summary>
    Dim sSQL As String
    ''' <summary>
    ''' All flags start as False for each new instance; because DefInstance can build a new form
    ''' after the old one is disposed, their values never carry over from a closed form.
    ''' </summary>
    Private fb_ReceiveClient As Boolean
    Private fb_ReceiveCliContact As Boolean
    Private fp_ReceiveEmpGrp As Boolean
    Private fp_ReceiveActGrp As Boolean
    Private fp_ReceiveXctGrp As Boolean
    Private fb_receiveSec As Boolean
    Private fb_ReceiveProject As Boolean
    Private fb_ReceiveFeeSchedule As Boolean
    Private fb_ReceiveEFeeSchedule As Boolean
    Private fb_ReceiveBudgets As Boolean
    Private fb_ReceiveFeeScheduleDetail As Boolean
    Private fb_ReceiveActivity As Boolean
    Private fb_ReceiveProjCtn As Boolean
    Private fb_ReceiveTerms As Boolean
    Private fb_ReceiveExpense As Boolean
    Private fb_ReceiveEmpVen As Boolean
    ''' <summary>
    ''' Kept as a String; with Option Strict Off, assigning a number to it converts implicitly
    ''' without a compile error.
    ''' </summary>
    Private sTotalRecords As String

#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class attach handlers to these controls,
    ''' and assigning a different control to the field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents ButtonRestore As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmdDelete As System.Windows.Forms.Button

    ''' <summary>
    ''' Shared backing field for DefInstance, so there is one reference for the whole application
    ''' rather than one per form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmeToolsReceive
    ''' <summary>
    ''' True only while the getter is running the constructor, so code that runs during construction
    ''' can read it to tell that the instance is being built through DefInstance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmeToolsReceive
        Get
            ' OrElse short-circuits, so IsDisposed is read only when a reference exists; a
            ' modeless form that has been closed is disposed, so the next call builds a new form
            ' with freshly reset fields.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                ' If the constructor throws, the flag is left True and the field keeps its
                ' previous value.
                m_vb6FormDefInstance = New frmeToolsReceive()
                m_InitializingDefInstance = False
            End If
            ' Assigning to the property name sets the getter's return value, as an alternative to
            ' Return.
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmeToolsReceive)
            ' The setter does no checks, so assigning Nothing or a disposed form makes the next
            ' Get create a new instance.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Designer container for non-control components; it is Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents diaFileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btndownloadmail As System.Windows.Forms.Button
    Friend WithEvents cmdreceive As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents txtPreview As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdbrowse As System.Windows.Forms.Button
    Friend WithEvents txtBQFile As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These three list controls come from the VB6 compatibility library rather than
    ''' System.Windows.Forms, so the project needs a reference to
    ''' Microsoft.VisualBasic.Compatibility.
    ''' </summary>
    Friend WithEvents File1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Friend WithEvents Drive1 As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Friend WithEvents Dir1 As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents txtnotifymin As System.Windows.Forms.TextBox
    Friend WithEvents ChkMinutes As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents cmdCreate As System.Windows.Forms.Button
    Friend WithEvents txtAutoFolder As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkDelete As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDelete2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Radio buttons that share a parent container are mutually exclusive, so if these three sit in
    ''' the same group box, at most one of them is checked at a time.
    ''' </summary>
    Friend WithEvents optTENoCopy As System.Windows.Forms.RadioButton
    Friend WithEvents optTECopy As System.Windows.Forms.RadioButton
    Friend WithEvents optTEAskCopy As System.Windows.Forms.RadioButton
    Friend WithEvents chkTEDupe As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents chkELDupe As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optELNoCopy As System.Windows.Forms.RadioButton
    Friend WithEvents optELCopy As System.Windows.Forms.RadioButton
    Friend WithEvents optELAskCopy As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The same three-option pattern repeats for each following group box, and each trio is
    ''' exclusive only when its buttons share one container.
    ''' </summary>
    Friend WithEvents OptSecurityO As System.Windows.Forms.RadioButton
    Friend WithEvents OptSecurityABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptSecurityNO As System.Windows.Forms.RadioButton
    Friend WithEvents Frclient As System.Windows.Forms.GroupBox
    Friend WithEvents OptClientO As System.Windows.Forms.RadioButton
    Friend WithEvents OptClientABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptClientNO As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents OptEmployeeO As System.Windows.Forms.RadioButton
    Friend WithEvents OptEmployeeABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptEmployeeNO As System.Windows.Forms.RadioButton
    Friend WithEvents Frexpense As System.Windows.Forms.GroupBox
    Friend WithEvents OptExpenseO As System.Windows.Forms.RadioButton
    Friend WithEvents OptExpenseABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptExpenseNO As System.Windows.Forms.RadioButton
    Friend WithEvents Fractivity As System.Windows.Forms.GroupBox
    Friend WithEvents OptActivityO As System.Windows.Forms.RadioButton
    Friend WithEvents OptActivityABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptActivityNO As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents OptBudgetO As System.Windows.Forms.RadioButton
    Friend WithEvents OptBudgetABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptBudgetNO As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents OptEFSO As System.Windows.Forms.RadioButton
    Friend WithEvents OptEFSABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptEFSNO As System.Windows.Forms.RadioButton
    Friend WithEvents Frfeeschedule As System.Windows.Forms.GroupBox
    Friend WithEvents OptFSO As System.Windows.Forms.RadioButton
    Friend WithEvents OptFSABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptFSNO As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Frproject As System.Windows.Forms.GroupBox
    Friend WithEvents OptProjectO As System.Windows.Forms.RadioButton
    Friend WithEvents OptProjectABO As System.Windows.Forms.RadioButton
    Friend WithEvents OptProjectNO As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
#End Region
End Class
