' Stand-in for System.Data.OleDb (OleDbConnection, OleDbException, OleDbSchemaGuid), which throws
' NotImplementedException under Mono: the company database is kept in SQLite files and the work is
' handed to Mono.Data.Sqlite (Mono's own, from Debian's mono-complete) over the system's libsqlite3.
' It is compiled as source into the program, so these types win over System.Data's.
' - Provider=Microsoft.Jet.OLEDB.4.0: Data Source, the company file (.mdb path), is an SQLite database
'   file. The Jet password part is accepted and not checked.
' - Provider=SQLOLEDB: Data Source, the server, is a folder on this machine, and each catalog
'   (Initial Catalog) is the SQLite file <catalog>.mdf in it, found whatever its letter case.
'   User ID, Password and Integrated Security are accepted and not checked.
' Paths may carry backslashes; they are read as "/". Only the members the program calls are here.
Option Strict Off
Option Explicit On
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' A connection to a company file (Jet) or to a catalog in a server folder (SQLOLEDB).
    ''' </summary>
    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private ms_ConnectionString As String = ""
        Private ms_Provider As String = ""
        Private ms_DataSource As String = ""
        Private ms_Catalog As String = ""
        Private mo_Engine As SqliteConnection

        Shared Sub New()
            ' Jet's Left(text, n), which SQLite lacks.
            SqliteFunction.RegisterFunction(GetType(JetLeftFunction))
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>
        ''' Provider, Data Source and Initial Catalog are taken from the text; every other part is
        ''' accepted as it is.
        ''' </summary>
        Public Overrides Property ConnectionString() As String
            Get
                Return ms_ConnectionString
            End Get
            Set(ByVal value As String)
                Dim li_Pos As Integer
                Dim ls_Key As String
                ms_ConnectionString = value & ""
                ms_Provider = "" : ms_DataSource = "" : ms_Catalog = ""
                For Each ls_Part As String In ms_ConnectionString.Split(";"c)
                    li_Pos = ls_Part.IndexOf("="c)
                    If li_Pos > 0 Then
                        ls_Key = ls_Part.Substring(0, li_Pos).Trim.ToUpperInvariant
                        Select Case ls_Key
                            Case "PROVIDER" : ms_Provider = ls_Part.Substring(li_Pos + 1).Trim
                            Case "DATA SOURCE" : ms_DataSource = ls_Part.Substring(li_Pos + 1).Trim
                            Case "INITIAL CATALOG" : ms_Catalog = ls_Part.Substring(li_Pos + 1).Trim
                        End Select
                    End If
                Next
            End Set
        End Property

        Public Overrides ReadOnly Property Database() As String
            Get
                Return ms_Catalog
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource() As String
            Get
                Return ms_DataSource
            End Get
        End Property

        ''' <summary>
        ''' The SQLite engine's version, e.g. "3.40.1" (the program only asks that it is not below "08").
        ''' </summary>
        Public Overrides ReadOnly Property ServerVersion() As String
            Get
                Return SqliteConnection.SQLiteVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State() As ConnectionState
            Get
                If mo_Engine Is Nothing Then Return ConnectionState.Closed
                Return mo_Engine.State
            End Get
        End Property

        ''' <summary>
        ''' The open SQLite connection the commands run on; Nothing while closed.
        ''' </summary>
        Friend ReadOnly Property Engine() As SqliteConnection
            Get
                Return mo_Engine
            End Get
        End Property

        ''' <summary>
        ''' Opens the company file or the catalog file. A file or folder that is not there raises
        ''' OleDbException (E_FAIL) with the message the real provider gives; an SQLOLEDB connection
        ''' without a catalog opens an empty in-memory database, as a server's default one.
        ''' </summary>
        Public Overrides Sub Open()
            Dim ls_File As String
            Dim ls_Folder As String

            If mo_Engine IsNot Nothing Then
                Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            End If
            Select Case ms_Provider.ToUpperInvariant
                Case "MICROSOFT.JET.OLEDB.4.0"
                    ls_File = fs_LocalPath(ms_DataSource)
                    If ls_File = "" OrElse Not File.Exists(ls_File) Then
                        Throw New OleDbException("Could not find file '" & ms_DataSource & "'.", JetSql.E_FAIL)
                    End If
                Case "SQLOLEDB"
                    ls_Folder = fs_LocalPath(ms_DataSource)
                    If ls_Folder = "" OrElse Not Directory.Exists(ls_Folder) Then
                        Throw New OleDbException("[DBNETLIB][ConnectionOpen (Connect()).]SQL Server does not exist or access denied.", JetSql.E_FAIL)
                    End If
                    If ms_Catalog = "" Then
                        ls_File = ":memory:"
                    Else
                        ls_File = fs_CatalogFile(ls_Folder, ms_Catalog)
                        If ls_File = "" Then
                            Throw New OleDbException("Cannot open database """ & ms_Catalog & """ requested by the login. The login failed.", JetSql.E_FAIL)
                        End If
                    End If
                Case Else
                    Throw New InvalidOperationException("The '" & ms_Provider & "' provider is not registered on the local machine.")
            End Select

            Try
                mo_Engine = New SqliteConnection("Data Source=" & ls_File & ";BinaryGUID=False")
                mo_Engine.Open()
            Catch ex As SqliteException
                mo_Engine = Nothing
                Throw JetSql.gf_Error(ex)
            End Try
        End Sub

        Public Overrides Sub Close()
            If mo_Engine IsNot Nothing Then
                mo_Engine.Dispose()
                mo_Engine = Nothing
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException("Transactions are not part of this stand-in.")
        End Function

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException("ChangeDatabase is not part of this stand-in.")
        End Sub

        ''' <summary>
        ''' Catalogs: the catalogs of an SQLOLEDB server folder (CATALOG_NAME, DESCRIPTION); a Jet file
        ''' has none. Tables: the tables and views (TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME,
        ''' TABLE_TYPE 'TABLE' or 'VIEW') of the catalog named in restrictions(0), else of the open
        ''' database, narrowed by restrictions(2) (name) and restrictions(3) (type), letter case aside.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Dim lo_Table As New DataTable
            Dim ls_Name As String
            Dim ls_Catalog As String
            Dim lo_Source As SqliteConnection
            Dim lo_Own As SqliteConnection = Nothing

            If schema = OleDbSchemaGuid.Catalogs Then
                lo_Table.TableName = "Catalogs"
                lo_Table.Columns.Add("CATALOG_NAME", GetType(String))
                lo_Table.Columns.Add("DESCRIPTION", GetType(String))
                If ms_Provider.ToUpperInvariant = "SQLOLEDB" Then
                    For Each ls_File As String In Directory.GetFiles(fs_LocalPath(ms_DataSource), "*.mdf")
                        ls_Name = Path.GetFileNameWithoutExtension(ls_File)
                        If fb_Matches(restrictions, 0, ls_Name) Then lo_Table.Rows.Add(ls_Name, DBNull.Value)
                    Next
                End If
                Return lo_Table
            End If

            If schema <> OleDbSchemaGuid.Tables Then
                Throw New ArgumentException("Only the Catalogs and Tables schemas are part of this stand-in.")
            End If

            lo_Table.TableName = "Tables"
            lo_Table.Columns.Add("TABLE_CATALOG", GetType(String))
            lo_Table.Columns.Add("TABLE_SCHEMA", GetType(String))
            lo_Table.Columns.Add("TABLE_NAME", GetType(String))
            lo_Table.Columns.Add("TABLE_TYPE", GetType(String))

            ls_Catalog = ""
            If restrictions IsNot Nothing AndAlso restrictions.Length > 0 AndAlso restrictions(0) IsNot Nothing Then
                ls_Catalog = restrictions(0).ToString
            End If
            lo_Source = mo_Engine
            If ms_Provider.ToUpperInvariant = "SQLOLEDB" AndAlso ls_Catalog <> "" AndAlso _
               Not String.Equals(ls_Catalog, ms_Catalog, StringComparison.OrdinalIgnoreCase) Then
                ls_Name = fs_CatalogFile(fs_LocalPath(ms_DataSource), ls_Catalog)
                If ls_Name = "" Then Return lo_Table
                lo_Own = New SqliteConnection("Data Source=" & ls_Name & ";Read Only=True")
                lo_Own.Open()
                lo_Source = lo_Own
            ElseIf ls_Catalog = "" Then
                ls_Catalog = ms_Catalog
            End If

            Try
                Using lo_Cmd As SqliteCommand = lo_Source.CreateCommand()
                    lo_Cmd.CommandText = "SELECT name, upper(type) FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite[_]%' ESCAPE '[' ORDER BY name"
                    Using lo_Reader As SqliteDataReader = lo_Cmd.ExecuteReader()
                        While lo_Reader.Read()
                            If fb_Matches(restrictions, 2, lo_Reader.GetString(0)) AndAlso fb_Matches(restrictions, 3, lo_Reader.GetString(1)) Then
                                lo_Table.Rows.Add(If(ls_Catalog = "", CObj(DBNull.Value), ls_Catalog), DBNull.Value, lo_Reader.GetString(0), lo_Reader.GetString(1))
                            End If
                        End While
                    End Using
                End Using
            Finally
                If lo_Own IsNot Nothing Then lo_Own.Dispose()
            End Try
            Return lo_Table
        End Function

        ''' <summary>
        ''' True when restrictions(index) is missing or Nothing, or equals value (letter case aside).
        ''' </summary>
        Private Shared Function fb_Matches(ByVal restrictions As Object(), ByVal index As Integer, ByVal value As String) As Boolean
            If restrictions Is Nothing OrElse restrictions.Length <= index Then Return True
            If restrictions(index) Is Nothing OrElse IsDBNull(restrictions(index)) Then Return True
            Return String.Equals(restrictions(index).ToString, value, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>
        ''' A path as the program writes it (with "\") as this machine reads it.
        ''' </summary>
        Private Shared Function fs_LocalPath(ByVal path As String) As String
            If Global.System.IO.Path.DirectorySeparatorChar = "/"c Then Return path.Replace("\"c, "/"c)
            Return path
        End Function

        ''' <summary>
        ''' The file of a catalog in a server folder: <catalog>.mdf, letter case aside; "" if none.
        ''' </summary>
        Private Shared Function fs_CatalogFile(ByVal folder As String, ByVal catalog As String) As String
            For Each ls_File As String In Directory.GetFiles(folder, "*.mdf")
                If String.Equals(Path.GetFileNameWithoutExtension(ls_File), catalog, StringComparison.OrdinalIgnoreCase) Then Return ls_File
            Next
            Return ""
        End Function

    End Class

    ''' <summary>
    ''' The error the provider raises: ErrorCode &amp;H80040E37 (DB_E_NOTABLE) for a missing table,
    ''' E_FAIL (&amp;H80004005) otherwise, with the engine's message.
    ''' </summary>
    Public NotInheritable Class OleDbException
        Inherits DbException

        Friend Sub New(ByVal message As String, ByVal errorCode As Integer)
            MyBase.New(message, errorCode)
        End Sub

    End Class

    ''' <summary>
    ''' The two schema rowsets the program asks GetOleDbSchemaTable for.
    ''' </summary>
    Public NotInheritable Class OleDbSchemaGuid

        Public Shared ReadOnly Catalogs As New Guid("c8b52211-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")

        Private Sub New()
        End Sub

    End Class

End Namespace
