Partial Class frmMainUpdate
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkMemoEV As System.Windows.Forms.CheckBox
    Friend WithEvents chkMemoEC As System.Windows.Forms.CheckBox
    Friend WithEvents chkMemoC As System.Windows.Forms.CheckBox
    Friend WithEvents chkMemoAC As System.Windows.Forms.CheckBox
    Friend WithEvents chkMemoPL As System.Windows.Forms.CheckBox
    Friend WithEvents chkVendor As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllocateItems As System.Windows.Forms.CheckBox

    Public Shared Property DefInstance() As frmMainUpdate
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMainUpdate()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMainUpdate)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents cmdView As System.Windows.Forms.Button
    Friend WithEvents cmdSend As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents ChkClient As System.Windows.Forms.CheckBox
    Friend WithEvents ChkClientAddress As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ChkProject As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ChkActivity As System.Windows.Forms.CheckBox
    Friend WithEvents cmbActivity2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbActivity1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Frcl2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDateClient2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbDateClient1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents OptFromDateCL As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllDateCL As System.Windows.Forms.RadioButton
    Friend WithEvents Frcl3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbstatecl2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbstatecl1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromStateCL As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllStateCL As System.Windows.Forms.RadioButton
    Friend WithEvents Frcl1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbclient2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbclient1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromClient As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllClient As System.Windows.Forms.RadioButton
    Friend WithEvents lblClient As System.Windows.Forms.Label
    Friend WithEvents Frpr6 As System.Windows.Forms.GroupBox
    Friend WithEvents CmbStatusPR As System.Windows.Forms.ComboBox
    Friend WithEvents Frpr5 As System.Windows.Forms.GroupBox
    Friend WithEvents OptFromDatePR As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllDatePR As System.Windows.Forms.RadioButton
    Friend WithEvents Frpr4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbeid2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbeid1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromEIDPR As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllEIDPR As System.Windows.Forms.RadioButton
End Class
