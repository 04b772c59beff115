' Stand-in for System.Data.OleDb (OleDbCommand, OleDbParameter, OleDbParameterCollection) over SQLite
' through Mono.Data.Sqlite; see OleDbConnection.vb. The program's SQL runs as written: JetSql.vb
' turns its Jet forms (positional ?, #m/d/yyyy# dates, statements ending in ";") into SQLite's.
' Only the members the program calls are here, with those System.Data.Common asks for.
Option Strict Off
Option Explicit On
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' An SQL statement on an OleDbConnection. Parameters bind by position to the ? markers; their
    ''' names are ignored, as OleDb does.
    ''' </summary>
    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private ms_CommandText As String = ""
        Private mo_Connection As OleDbConnection
        Private mo_Transaction As DbTransaction
        Private ReadOnly mo_Parameters As New OleDbParameterCollection
        Private mi_Timeout As Integer = 30
        Private me_CommandType As Global.System.Data.CommandType = Global.System.Data.CommandType.Text
        Private mb_DesignTimeVisible As Boolean = True
        Private me_UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            ms_CommandText = cmdText & ""
            mo_Connection = connection
        End Sub

        Public Overrides Property CommandText() As String
            Get
                Return ms_CommandText
            End Get
            Set(ByVal value As String)
                ms_CommandText = value & ""
            End Set
        End Property

        Public Overrides Property CommandTimeout() As Integer
            Get
                Return mi_Timeout
            End Get
            Set(ByVal value As Integer)
                mi_Timeout = value
            End Set
        End Property

        Public Overrides Property CommandType() As Global.System.Data.CommandType
            Get
                Return me_CommandType
            End Get
            Set(ByVal value As Global.System.Data.CommandType)
                ' The command type is kept but never read: every statement runs as text, whereas
                ' OleDbCommand also runs StoredProcedure and TableDirect commands.
                me_CommandType = value
            End Set
        End Property

        Public Shadows Property Connection() As OleDbConnection
            Get
                Return mo_Connection
            End Get
            Set(ByVal value As OleDbConnection)
                mo_Connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection() As DbConnection
            Get
                Return mo_Connection
            End Get
            Set(ByVal value As DbConnection)
                mo_Connection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return mo_Parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
            Get
                Return mo_Parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction() As DbTransaction
            Get
                Return mo_Transaction
            End Get
            Set(ByVal value As DbTransaction)
                ' The transaction is kept but never given to the engine command, and nothing
                ' checks it against the connection; OleDbCommand throws InvalidOperationException
                ' on execution when the connection has a pending local transaction that the
                ' command does not carry.
                mo_Transaction = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible() As Boolean
            Get
                Return mb_DesignTimeVisible
            End Get
            Set(ByVal value As Boolean)
                mb_DesignTimeVisible = value
            End Set
        End Property

        Public Overrides Property UpdatedRowSource() As UpdateRowSource
            Get
                Return me_UpdatedRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                me_UpdatedRowSource = value
            End Set
        End Property

        ''' <summary>
        ''' Statements run to the end as they are called, so there is nothing to cancel.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Does nothing here; OleDbCommand.Prepare has the provider compile the statement.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim lo_Cmd As SqliteCommand = fo_EngineCommand()
            Try
                Return New OleDbDataReader(lo_Cmd.ExecuteReader(behavior), lo_Cmd)
            Catch ex As SqliteException
                lo_Cmd.Dispose()
                Throw JetSql.gf_Error(ex)
            End Try
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using lo_Cmd As SqliteCommand = fo_EngineCommand()
                Try
                    Return lo_Cmd.ExecuteNonQuery()
                Catch ex As SqliteException
                    Throw JetSql.gf_Error(ex)
                End Try
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using lo_Cmd As SqliteCommand = fo_EngineCommand()
                Try
                    Return lo_Cmd.ExecuteScalar()
                Catch ex As SqliteException
                    Throw JetSql.gf_Error(ex)
                End Try
            End Using
        End Function

        ''' <summary>
        ''' The SQLite command for this statement: the text in SQLite's form, and the parameters in
        ''' order of the ? markers, Yes/No values as Jet keeps them (-1 and 0).
        ''' </summary>
        Private Function fo_EngineCommand() As SqliteCommand
            Dim li_Markers As Integer
            Dim ls_Sql As String
            Dim lo_Cmd As SqliteCommand

            If mo_Connection Is Nothing OrElse mo_Connection.Engine Is Nothing Then
                Throw New InvalidOperationException("The command requires an open and available Connection. The connection's current state is closed.")
            End If
            ls_Sql = JetSql.gf_Translate(ms_CommandText, li_Markers)
            If li_Markers > mo_Parameters.Count Then
                Throw New OleDbException("No value given for one or more required parameters.", JetSql.DB_E_PARAMNOTOPTIONAL)
            End If
            lo_Cmd = mo_Connection.Engine.CreateCommand()
            lo_Cmd.CommandText = ls_Sql
            lo_Cmd.CommandTimeout = mi_Timeout
            For li_Index As Integer = 0 To li_Markers - 1
                ' Only the value of each parameter is bound. Its DbType, Size and Direction are
                ' ignored, so an output or return value parameter never gets a value back, unlike
                ' OleDb.
                lo_Cmd.Parameters.Add(New SqliteParameter("@p" & (li_Index + 1), JetSql.gf_Value(mo_Parameters.Item(li_Index).Value)))
            Next
            Return lo_Cmd
        End Function

    End Class

    ''' <summary>
    ''' A value for one ? marker.
    ''' </summary>
    Public NotInheritable Class OleDbParameter
        Inherits DbParameter

        Private ms_Name As String = ""
        Private mo_Value As Object
        Private me_DbType As DbType = DbType.Object
        Private me_Direction As ParameterDirection = ParameterDirection.Input
        Private mb_IsNullable As Boolean
        Private mi_Size As Integer
        Private ms_SourceColumn As String = ""
        Private mb_SourceColumnNullMapping As Boolean
        Private me_SourceVersion As DataRowVersion = DataRowVersion.Current

        Public Sub New()
        End Sub

        ''' <summary>
        ''' DbType stays Object here; the OleDbParameter constructor infers the type from the value.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal value As Object)
            ms_Name = name & ""
            mo_Value = value
        End Sub

        Public Overrides Property DbType() As DbType
            Get
                Return me_DbType
            End Get
            Set(ByVal value As DbType)
                me_DbType = value
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            me_DbType = DbType.Object
        End Sub

        Public Overrides Property Direction() As ParameterDirection
            Get
                Return me_Direction
            End Get
            Set(ByVal value As ParameterDirection)
                me_Direction = value
            End Set
        End Property

        Public Overrides Property IsNullable() As Boolean
            Get
                Return mb_IsNullable
            End Get
            Set(ByVal value As Boolean)
                mb_IsNullable = value
            End Set
        End Property

        Public Overrides Property ParameterName() As String
            Get
                Return ms_Name
            End Get
            Set(ByVal value As String)
                ms_Name = value & ""
            End Set
        End Property

        Public Overrides Property Size() As Integer
            Get
                Return mi_Size
            End Get
            Set(ByVal value As Integer)
                mi_Size = value
            End Set
        End Property

        Public Overrides Property SourceColumn() As String
            Get
                Return ms_SourceColumn
            End Get
            Set(ByVal value As String)
                ms_SourceColumn = value & ""
            End Set
        End Property

        Public Overrides Property SourceColumnNullMapping() As Boolean
            Get
                Return mb_SourceColumnNullMapping
            End Get
            Set(ByVal value As Boolean)
                mb_SourceColumnNullMapping = value
            End Set
        End Property

        Public Overrides Property SourceVersion() As DataRowVersion
            Get
                Return me_SourceVersion
            End Get
            Set(ByVal value As DataRowVersion)
                me_SourceVersion = value
            End Set
        End Property

        Public Overrides Property Value() As Object
            Get
                Return mo_Value
            End Get
            Set(ByVal value As Object)
                mo_Value = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The parameters of a command, in the order of its ? markers.
    ''' </summary>
    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly mo_List As New List(Of OleDbParameter)

        Friend Sub New()
        End Sub

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim lo_Parameter As New OleDbParameter(parameterName, value)
            mo_List.Add(lo_Parameter)
            Return lo_Parameter
        End Function

        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return mo_List(index)
            End Get
        End Property

        Public Overrides ReadOnly Property Count() As Integer
            Get
                Return mo_List.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot() As Object
            Get
                Return mo_List
            End Get
        End Property

        Public Overrides Function Add(ByVal value As Object) As Integer
            ' A null value, or a parameter already in another collection, is added as it is;
            ' OleDbParameterCollection throws ArgumentNullException or ArgumentException for
            ' those.
            mo_List.Add(DirectCast(value, OleDbParameter))
            Return mo_List.Count - 1
        End Function

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each lo_Value As Object In values
                Add(lo_Value)
            Next
        End Sub

        Public Overrides Sub Clear()
            mo_List.Clear()
        End Sub

        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            DirectCast(mo_List, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return mo_List.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return mo_List.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return mo_List.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            mo_List.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(ByVal value As Object)
            mo_List.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            mo_List.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            ' A name that is not in the list makes IndexOf return -1, and the list then throws
            ' ArgumentOutOfRangeException; OleDbParameterCollection throws
            ' IndexOutOfRangeException for an unknown name. The same holds for the lookups by name
            ' below.
            mo_List.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return mo_List(index)
        End Function

        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return mo_List(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            mo_List(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            mo_List(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub

    End Class

End Namespace
