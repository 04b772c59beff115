Option Strict Off
Option Explicit On

''' <summary>
''' Picks an SQL Server and one of its company databases (catalogs). fp_openSQLDialog sets fromOpen,
''' shows the dialog and, when success is True, stores ServerName, DataFileNameName, UserName and
''' Passwd in the registry before ValidateDataFile opens the catalog.
''' </summary>
Partial Public Class frmSSDB
    Inherits System.Windows.Forms.Form

    Dim _success As Boolean
    Dim _serverName As String 'HostName\Instance
    Dim _dataFileName As String 'database (catalog) name
    Dim _userName As String
    Dim _passwd As String
    Dim _fromOpen As Boolean 'Check if this is called from Open or New database
    Private populate As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property fromOpen() As Boolean
        Get
            Return _fromOpen
        End Get
        Set(ByVal Value As Boolean)
            _fromOpen = Value
        End Set
    End Property

    ''' <summary>
    ''' True only after OK connected to the chosen catalog; Cancel and the close box leave it False.
    ''' </summary>
    Public ReadOnly Property success() As Boolean
        Get
            Return _success
        End Get
    End Property

    Public ReadOnly Property ServerName() As String
        Get
            Return _serverName
        End Get
    End Property

    Public ReadOnly Property DataFileNameName() As String
        Get
            Return _dataFileName
        End Get
    End Property

    Public ReadOnly Property UserName() As String
        Get
            Return _userName
        End Get
    End Property

    Public ReadOnly Property Passwd() As String
        Get
            Return _passwd
        End Get
    End Property

    ''' <summary>
    ''' Starts from the server, catalog, login and authentication stored for the last SQL database.
    ''' </summary>
    Private Sub frmSSDB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cmbServerName.Text = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "DataSource")
            cmbDatabaseName.Text = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "InitialCatalog")
            txtUserID.Text = gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "SQLsaID")
            ' Like gp_GetDBInfo, anything but "0" means Windows authentication.
            chkUseWinAuth.Checked = (gf_GetfromReg("Software\BRINOMEX\" & gs_BQKey, "UseWinAuth") <> "0")
            populate = False
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' The connection string for the server alone (empty catalog) or for one catalog, with the
    ''' authentication chosen on the form.
    ''' </summary>
    Private Function ff_ConnectString(ByVal ls_Catalog As String) As String
        If Me.chkUseWinAuth.Checked Then
            ff_ConnectString = "Provider=SQLOLEDB;Data Source=" & cmbServerName.Text.Trim & _
                ";Initial Catalog=" & ls_Catalog & ";Integrated Security = SSPI;"
        Else
            ff_ConnectString = "Provider=SQLOLEDB;Data Source=" & cmbServerName.Text.Trim & _
                ";Initial Catalog=" & ls_Catalog & ";User ID=" & txtUserID.Text.Trim & _
                ";Password=" & txtpassword.Text.Trim & ";"
        End If
    End Function

    ''' <summary>
    ''' Lists the server's catalogs that hold BQSTable, leaving out the server's own databases.
    ''' </summary>
    Private Sub fp_populateDBNames()
        Dim iDBLoop As Integer
        Dim sDBName As String
        Dim dt_Db, dtTablesInDb As DataTable
        Dim oCn As New OleDb.OleDbConnection

        If Me.cmbServerName.Text.Trim = "" Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Try
            oCn.ConnectionString = ff_ConnectString("")
            oCn.Open()

            dt_Db = oCn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Catalogs, New Object() {Nothing})

            Me.cmbDatabaseName.Items.Clear()
            For iDBLoop = 0 To dt_Db.Rows.Count - 1
                sDBName = dt_Db.Rows(iDBLoop).Item("CATALOG_NAME").ToString
                Select Case sDBName.ToUpper
                    Case "MASTER", "MSDB", "MODEL", "TEMPDB", "PUBS", "NORTHWIND"
                    Case Else
                        dtTablesInDb = oCn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, _
                                                 New Object() {sDBName, Nothing, "BQSTable", Nothing})
                        If dtTablesInDb.Rows.Count > 0 Then
                            cmbDatabaseName.Items.Add(sDBName)
                        End If
                End Select
            Next
            populate = True
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show("Unable to connect to the server " & cmbServerName.Text.Trim & "." & vbCrLf & ex.Message, _
                            "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            If oCn.State = ConnectionState.Open Then oCn.Close()
            oCn = Nothing
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmbServerName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbServerName.TextChanged
        ' Changing the server clears populate, so the next drop-down lists the databases of the
        ' new server.
        populate = False
    End Sub

    Private Sub cmbDatabaseName_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDatabaseName.DropDown
        If Not populate Then fp_populateDBNames()
    End Sub

    Private Sub chkUseWinAuth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseWinAuth.CheckedChanged
        'Enable Password and Userid if unchecked.
        txtUserID.Enabled = Not chkUseWinAuth.Checked
        txtpassword.Enabled = Not chkUseWinAuth.Checked
        populate = False
    End Sub

    ''' <summary>
    ''' Accepts the choice only when the catalog opens with the given login; the version check is
    ''' left to ValidateDataFile.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim oCn As New OleDb.OleDbConnection

        If cmbServerName.Text.Trim = "" Then
            MessageBox.Show("Server name is required!", "eTools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            cmbServerName.Focus()
            Exit Sub
        End If
        If cmbDatabaseName.Text.Trim = "" Then
            MessageBox.Show("Database name is required!", "eTools", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            cmbDatabaseName.Focus()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Try
            oCn.ConnectionString = ff_ConnectString(cmbDatabaseName.Text.Trim)
            oCn.Open()
            oCn.Close()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show("Unable to open the database " & cmbDatabaseName.Text.Trim & " on " & cmbServerName.Text.Trim & "." & vbCrLf & ex.Message, _
                            "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default

        ' The caller stores everything else; the authentication switch is kept here, where it is
        ' chosen, so that gp_GetDBInfo builds the same connection string.
        If chkUseWinAuth.Checked Then
            Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "UseWinAuth", "1")
        Else
            Call gp_WritetoReg("Software\BRINOMEX\" & gs_BQKey, "UseWinAuth", "0")
        End If

        _success = True
        _serverName = cmbServerName.Text.Trim
        _dataFileName = cmbDatabaseName.Text.Trim
        _userName = txtUserID.Text.Trim
        _passwd = txtpassword.Text.Trim
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        _success = False
        Me.Close()
    End Sub

End Class
