' Holds the state and the designer-created controls of a start-up form that gathers database
' connection details and mail, delivery and auto-update settings. The fields record the server,
' data file, credentials and start-up flags, and the Friend and Public WithEvents fields are the
' controls the form's event handlers act on. The constructor builds the controls, and Dispose
' releases the components container before handing off to the base Form.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports EtoolsBQInstruments

Partial Public Class FrmStartUp
    Inherits System.Windows.Forms.Form

    '----------------------------------------------variable declare-------------------------------------------------------------------------
    Dim _upsize As Boolean
    Dim _success As Boolean
    Dim _serverName As String 'HostName\Instance
    Dim _dataFileName As String 'database filename
    Dim _userName As String
    Dim _passwd As String
    Dim _fromOpen As Boolean 'Check if this is called from Open or New database
    ''' <summary>
    ''' Private Boolean that starts as False, since nothing here assigns it.
    ''' </summary>
    Private populate As Boolean

    'added declared variables for saving intial starting variables
    Private ls_ConnectString As String
    Private ls_Provider As String
    ''' <summary>
    ''' Set at declaration, so it holds an empty string instead of Nothing, unlike ls_ConnectString
    ''' and ls_Provider, which start as Nothing.
    ''' </summary>
    Private ls_DataProvider As String = ""
    Private li_askforDatafile As Short
    Private lb_fileOK As Boolean
    ''' <summary>
    ''' Typed Boolean despite its prefix, and explicitly False at start, which matches the Boolean
    ''' default.
    ''' </summary>
    Private ls_checkSQL As Boolean = False
    Private ls_DBDir As String
    Private ls_DBName As String
    '----------------------------------------------end declare-------------------------------------------------------------------------

    Friend WithEvents lblDelivery As System.Windows.Forms.Label

    Private strBQFile As String


    Friend WithEvents chkUseSSL As System.Windows.Forms.CheckBox

    Friend WithEvents cmdPickDir As System.Windows.Forms.Button

    Friend WithEvents Label1 As System.Windows.Forms.Label

    Friend WithEvents txtDirName As System.Windows.Forms.TextBox

    Friend WithEvents cmbDelivery As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Declared Public rather than Friend, so code outside this assembly can also read and change
    ''' this text box.
    ''' </summary>
    Public WithEvents txtSSendFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' The form mixes Infragistics tab page controls with standard Windows Forms controls, so the
    ''' Infragistics WinTabControl assembly must be referenced to build it.
    ''' </summary>
    Friend WithEvents UltraTabPageControl10 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optmailyes As System.Windows.Forms.RadioButton
    Friend WithEvents optmailno As System.Windows.Forms.RadioButton
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents txtDBEmailTo As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtPopPort As System.Windows.Forms.TextBox
    Friend WithEvents chkUseSSLPOP As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Starts as an empty string, so string operations on it do not fail with a null reference
    ''' before it is first assigned.
    ''' </summary>
    Dim tempFile As String = ""

    ''' <summary>
    ''' InitializeComponent must run first: it creates the controls and assigns them to the
    ''' WithEvents fields, which attaches any Handles-based event handlers; until then every control
    ''' field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Only the components container is released here, and only when disposing is True, meaning
    ''' Dispose was called directly rather than from the finalizer; the null check covers forms
    ''' whose designer code created no container.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths, so the base Form always gets to release its window handle and the
        ' controls it holds.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblsenddatabse As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents lblReceiveData As System.Windows.Forms.Label
    Friend WithEvents lblDBType As System.Windows.Forms.Label
    Friend WithEvents lblBQDB As System.Windows.Forms.Label
    Friend WithEvents lblSendData As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl14 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbAuthenticate As System.Windows.Forms.ComboBox
    Friend WithEvents txtSMTPUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtSMTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtSMTPPort As System.Windows.Forms.TextBox
    Friend WithEvents chkUseSMTPAuth As System.Windows.Forms.CheckBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Ee As System.Windows.Forms.Label
    ''' <summary>
    ''' As a WithEvents field, assigning a new CheckBox here detaches Handles-based handlers from
    ''' the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents GotoAdvSettings As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents OptupdateYes As System.Windows.Forms.RadioButton
    Friend WithEvents OptupdateNo As System.Windows.Forms.RadioButton
    Friend WithEvents cmdAutoUpdate As System.Windows.Forms.Button
    Friend WithEvents txtAutoUpdatefolder As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Declared beside the connection fields _userName and _passwd, but whether it controls their
    ''' use is up to the code that reads it.
    ''' </summary>
    Friend WithEvents chkUseWinAuth As System.Windows.Forms.CheckBox
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
#End Region
End Class
