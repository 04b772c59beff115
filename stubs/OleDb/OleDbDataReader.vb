' Stand-in for System.Data.OleDb (OleDbDataReader, OleDbDataAdapter, OleDbCommandBuilder) over SQLite
' through Mono.Data.Sqlite; see OleDbConnection.vb. Values come back typed by the declared column
' types of the schema: dates as DateTime, Yes/No columns as Boolean, GUID columns as Guid.
' The adapter and the command builder are System.Data.Common's, so Fill and Update work as OleDb's:
' the builder makes INSERT, UPDATE and DELETE with ? markers from the SELECT and the table's key.
' Only the members the program calls are here, with those System.Data.Common asks for.
Option Strict Off
Option Explicit On
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' The rows of a statement, read forward. Closing it ends the statement.
    ''' </summary>
    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly mo_Reader As SqliteDataReader
        Private ReadOnly mo_Command As SqliteCommand

        Friend Sub New(ByVal reader As SqliteDataReader, ByVal command As SqliteCommand)
            mo_Reader = reader
            mo_Command = command
        End Sub

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides ReadOnly Property Depth() As Integer
            Get
                Return mo_Reader.Depth
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount() As Integer
            Get
                Return mo_Reader.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows() As Boolean
            Get
                Return mo_Reader.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed() As Boolean
            Get
                Return mo_Reader.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected() As Integer
            Get
                Return mo_Reader.RecordsAffected
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            Try
                Return mo_Reader.Read()
            Catch ex As SqliteException
                Throw JetSql.gf_Error(ex)
            End Try
        End Function

        Public Overrides Function NextResult() As Boolean
            Try
                Return mo_Reader.NextResult()
            Catch ex As SqliteException
                Throw JetSql.gf_Error(ex)
            End Try
        End Function

        Public Overrides Sub Close()
            If Not mo_Reader.IsClosed Then mo_Reader.Close()
            mo_Command.Dispose()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Function GetSchemaTable() As DataTable
            Return mo_Reader.GetSchemaTable()
        End Function

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return mo_Reader.GetName(ordinal)
        End Function

        ''' <summary>
        ''' The column's position by name, letter case aside; IndexOutOfRangeException if none.
        ''' </summary>
        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Dim li_Ordinal As Integer = mo_Reader.GetOrdinal(name)
            If li_Ordinal < 0 Then Throw New IndexOutOfRangeException(name)
            Return li_Ordinal
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return mo_Reader.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return mo_Reader.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Return mo_Reader.GetValue(ordinal)
        End Function

        Public Overrides Function GetValues(ByVal values As Object()) As Integer
            Return mo_Reader.GetValues(values)
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return mo_Reader.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return mo_Reader.GetBoolean(ordinal)
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return mo_Reader.GetByte(ordinal)
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Byte(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return mo_Reader.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return mo_Reader.GetChar(ordinal)
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Char(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return mo_Reader.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
            Return mo_Reader.GetDateTime(ordinal)
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return mo_Reader.GetDecimal(ordinal)
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return mo_Reader.GetDouble(ordinal)
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return mo_Reader.GetFloat(ordinal)
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return mo_Reader.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return mo_Reader.GetInt16(ordinal)
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return mo_Reader.GetInt32(ordinal)
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return mo_Reader.GetInt64(ordinal)
        End Function

        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return mo_Reader.GetString(ordinal)
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

    End Class

    ''' <summary>
    ''' Fills DataSets and DataTables from its SelectCommand, and writes their changes back through
    ''' the commands an OleDbCommandBuilder makes.
    ''' </summary>
    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter

        ''' <summary>
        ''' Raised before each row is written; the command builder makes the row's command here.
        ''' </summary>
        Public Event RowUpdating As EventHandler(Of RowUpdatingEventArgs)

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            MyBase.SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Shadows Property SelectCommand() As OleDbCommand
            Get
                Return DirectCast(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Protected Overrides Sub OnRowUpdating(ByVal value As RowUpdatingEventArgs)
            RaiseEvent RowUpdating(Me, value)
        End Sub

    End Class

    ''' <summary>
    ''' Makes an adapter's INSERT, UPDATE and DELETE from its SELECT and the table's key, with ?
    ''' markers and names in [brackets]. UPDATE and DELETE find the row by its key alone: the engine
    ''' stores some values otherwise than the DataRow holds them (a NULL written to a Yes/No column
    ''' becomes 0, as in Jet), so comparing every column would miss rows the program just wrote.
    ''' </summary>
    Public NotInheritable Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New()
            QuotePrefix = "["
            QuoteSuffix = "]"
            ConflictOption = ConflictOption.OverwriteChanges
        End Sub

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            Me.New()
            DataAdapter = adapter
        End Sub

        Protected Overrides Sub ApplyParameterInfo(ByVal parameter As DbParameter, ByVal row As DataRow, ByVal statementType As StatementType, ByVal whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(ByVal parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(ByVal parameterName As String) As String
            Return parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(ByVal parameterOrdinal As Integer) As String
            Return "?"
        End Function

        ''' <summary>
        ''' Called by DbCommandBuilder when its adapter is set (to listen) or replaced (to stop).
        ''' </summary>
        Protected Overrides Sub SetRowUpdatingHandler(ByVal adapter As DbDataAdapter)
            If adapter Is DataAdapter Then
                RemoveHandler DirectCast(adapter, OleDbDataAdapter).RowUpdating, AddressOf fp_RowUpdating
            Else
                AddHandler DirectCast(adapter, OleDbDataAdapter).RowUpdating, AddressOf fp_RowUpdating
            End If
        End Sub

        Private Sub fp_RowUpdating(ByVal sender As Object, ByVal e As RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub

    End Class

End Namespace
