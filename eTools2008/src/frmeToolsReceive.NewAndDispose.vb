' Constructs and tears down the receive form: field initializers create one OleDb data adapter and
' one empty DataSet per table group, the constructor builds the designer controls, and Dispose
' releases the designer component container before the base form cleans up. The adapters and
' DataSets are state shared with the rest of the partial class. Option Strict Off applies only to
' this file and allows late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each adapter starts with no commands, so it needs a select command with a connection before
    ''' Fill is called.
    ''' </summary>
    Private OleDbDataAdapter_CliContact As New System.Data.OleDb.OleDbDataAdapter()
    Private OleDbDataAdapter_ProjCnt As New System.Data.OleDb.OleDbDataAdapter()
    Private OleDbDataAdapter_Terms As New System.Data.OleDb.OleDbDataAdapter()
    Private OleDbDataAdapter_Proj As New System.Data.OleDb.OleDbDataAdapter()
    Private oleDbDataAdapter_Act As New System.Data.OleDb.OleDbDataAdapter()
    Private oleDbDataAdapter_Exp As New System.Data.OleDb.OleDbDataAdapter()
    Private oleDbDataAdapter_Fsid As New System.Data.OleDb.OleDbDataAdapter()
    Private OleDbDataAdapter_Budget As New System.Data.OleDb.OleDbDataAdapter()
    Private OleDbDataAdapter_BudgetA As New System.Data.OleDb.OleDbDataAdapter()
    Private OleDbDataAdapter_BudgetE As New System.Data.OleDb.OleDbDataAdapter()
    Private oleDbDataAdapter_Fsd As New System.Data.OleDb.OleDbDataAdapter()
    Private OleDbDataAdapter_Sec As New System.Data.OleDb.OleDbDataAdapter()
    Private OleDbDataAdapter_EDID As New System.Data.OleDb.OleDbDataAdapter()
    Private OleDbDataAdapter_EGD As New System.Data.OleDb.OleDbDataAdapter()
    Private OleDbDataAdapter_ADID As New System.Data.OleDb.OleDbDataAdapter()
    Private OleDbDataAdapter_AGD As New System.Data.OleDb.OleDbDataAdapter()
    Private OleDbDataAdapter_XDID As New System.Data.OleDb.OleDbDataAdapter()
    Private OleDbDataAdapter_XGD As New System.Data.OleDb.OleDbDataAdapter()
    ''' <summary>
    ''' DataSets start with no tables, so a table must be filled before code reads it by name or
    ''' index.
    ''' </summary>
    Private dsTimeEntry As New System.Data.DataSet()
    Private dsActivity As New System.Data.DataSet()
    Private dsSecurity As New System.Data.DataSet()
    Private dsExpense As New System.Data.DataSet()
    Private dsProject As New System.Data.DataSet()
    Private dsClient As New System.Data.DataSet()
    Private dsCliContact As New System.Data.DataSet()
    Private dsTempEmp As New System.Data.DataSet()
    Private dsEmployee As New System.Data.DataSet()
    Private dsEmpVen As New System.Data.DataSet()
    Private dsProjectCtn As New System.Data.DataSet()
    Private dsTerms As New System.Data.DataSet()
    Private dsExpenseLog As New System.Data.DataSet()
    Private dsBudget As New System.Data.DataSet()
    Private dsbudgetA As New System.Data.DataSet()
    Private dsbudgetE As New System.Data.DataSet()
    Private dsFsid As New System.Data.DataSet()
    Private dsFsd As New System.Data.DataSet()
    Private dsAccounts As New System.Data.DataSet()
    Private dsEGID As New System.Data.DataSet()
    Private dsEGD As New System.Data.DataSet()
    Private dsAGID As New System.Data.DataSet()
    Private dsAGD As New System.Data.DataSet()
    Private dsXGID As New System.Data.DataSet()
    Private dsXGD As New System.Data.DataSet()
    Private dsEFsid As New System.Data.DataSet()
    Private dsEFsd As New System.Data.DataSet()

#Region "Windows Form Designer generated code "
    Public Sub New()
        ' Field initializers run right after MyBase.New and before InitializeComponent, so all
        ' adapters and DataSets already exist when designer code or control events run.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False on the finalizer path, where other managed objects may already be
        ' finalized, so components is touched only on an explicit Dispose.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class attach to these boxes, and assigning
    ''' a new instance moves those handlers to it.
    ''' </summary>
    Public WithEvents chkAutoUpdate As System.Windows.Forms.CheckBox
    Public WithEvents chkfollocation As System.Windows.Forms.CheckBox
#End Region 
End Class
