' Part of the System.Data.OleDb stand-in (see OleDbConnection.vb): the few changes that let the
' program's Jet SQL run on SQLite unchanged, the values it binds, and the errors it gets back.
' - "?" markers become @p1, @p2 ... in order; OleDbCommand binds its parameters to them by position.
' - #m/d/yyyy [h:mm:ss [AM|PM]]# and the quoted text '...' of a date in that form become
'   'yyyy-MM-dd HH:mm:ss', the form dates are stored in, so that BETWEEN and = compare right.
' - ";" outside quotes is dropped: Jet takes a statement ending in ";", and the program nests such
'   statements inside IN (...).
' - Left(text, n) (LEFT is a keyword in SQLite) becomes JetLeft(text, n), a function added to
'   SQLite (JetLeftFunction).
' - Yes/No values bound as Boolean are stored as Jet keeps them: -1 and 0.
' Quoted text, "..." and [names] are kept as they are.
Option Strict Off
Option Explicit On
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        ''' <summary>The error code of a failure the engine reports (E_FAIL).</summary>
        Friend Const E_FAIL As Integer = &H80004005
        ''' <summary>The error code of a missing table (DB_E_NOTABLE).</summary>
        Friend Const DB_E_NOTABLE As Integer = &H80040E37
        ''' <summary>The error code of a ? marker with no parameter (DB_E_PARAMNOTOPTIONAL).</summary>
        Friend Const DB_E_PARAMNOTOPTIONAL As Integer = &H80040E10

        ''' <summary>The stored form of a date.</summary>
        Private Const STORED_DATE As String = "yyyy-MM-dd HH:mm:ss"

        Private Shared ReadOnly mo_USDate As New Regex("^\d{1,2}/\d{1,2}/\d{4}( +\d{1,2}:\d{2}(:\d{2})?( *[AaPp][Mm])?)?$")

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The statement in SQLite's form; markers is set to the number of ? markers.
        ''' </summary>
        Friend Shared Function gf_Translate(ByVal sql As String, ByRef markers As Integer) As String
            Dim lo_Out As New StringBuilder(sql.Length + 16)
            Dim li_Pos As Integer = 0
            Dim li_End As Integer
            Dim lc_Char As Char
            Dim ls_Text As String

            markers = 0
            Do While li_Pos < sql.Length
                lc_Char = sql(li_Pos)
                Select Case lc_Char
                    Case "'"c, """"c
                        ' Quoted text runs to the closing quote; a doubled quote stays inside it.
                        li_End = li_Pos + 1
                        Do While li_End < sql.Length
                            If sql(li_End) = lc_Char Then
                                If li_End + 1 < sql.Length AndAlso sql(li_End + 1) = lc_Char Then
                                    li_End += 2
                                    Continue Do
                                End If
                                Exit Do
                            End If
                            li_End += 1
                        Loop
                        li_End = Math.Min(li_End, sql.Length - 1)
                        ls_Text = sql.Substring(li_Pos, li_End - li_Pos + 1)
                        If lc_Char = "'"c AndAlso ls_Text.Length > 2 AndAlso mo_USDate.IsMatch(ls_Text.Substring(1, ls_Text.Length - 2)) Then
                            ls_Text = fs_StoredDate(ls_Text.Substring(1, ls_Text.Length - 2), ls_Text)
                        End If
                        lo_Out.Append(ls_Text)
                        li_Pos = li_End + 1
                    Case "["c
                        li_End = sql.IndexOf("]"c, li_Pos)
                        If li_End < 0 Then li_End = sql.Length - 1
                        lo_Out.Append(sql, li_Pos, li_End - li_Pos + 1)
                        li_Pos = li_End + 1
                    Case "#"c
                        li_End = sql.IndexOf("#"c, li_Pos + 1)
                        If li_End > li_Pos Then
                            ls_Text = sql.Substring(li_Pos, li_End - li_Pos + 1)
                            lo_Out.Append(fs_StoredDate(ls_Text.Substring(1, ls_Text.Length - 2).Trim, ls_Text))
                            li_Pos = li_End + 1
                        Else
                            lo_Out.Append(lc_Char)
                            li_Pos += 1
                        End If
                    Case "?"c
                        markers += 1
                        lo_Out.Append("@p").Append(markers)
                        li_Pos += 1
                    Case ";"c
                        lo_Out.Append(" "c)
                        li_Pos += 1
                    Case Else
                        If Char.IsLetter(lc_Char) OrElse lc_Char = "_"c Then
                            ' A whole word; Left( is Jet's function, a keyword in SQLite.
                            li_End = li_Pos + 1
                            Do While li_End < sql.Length AndAlso (Char.IsLetterOrDigit(sql(li_End)) OrElse sql(li_End) = "_"c)
                                li_End += 1
                            Loop
                            ls_Text = sql.Substring(li_Pos, li_End - li_Pos)
                            If String.Equals(ls_Text, "Left", StringComparison.OrdinalIgnoreCase) AndAlso _
                               sql.Substring(li_End).TrimStart.StartsWith("(") Then
                                ls_Text = JetLeftFunction.NAME
                            End If
                            lo_Out.Append(ls_Text)
                            li_Pos = li_End
                        Else
                            lo_Out.Append(lc_Char)
                            li_Pos += 1
                        End If
                End Select
            Loop
            Return lo_Out.ToString
        End Function

        ''' <summary>
        ''' 'yyyy-MM-dd HH:mm:ss' for a date written month first (m/d/yyyy, as Jet reads #...#);
        ''' the original text when it is no date.
        ''' </summary>
        Private Shared Function fs_StoredDate(ByVal dateText As String, ByVal original As String) As String
            Dim ld_Date As Date
            If Date.TryParse(dateText, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, ld_Date) Then
                Return "'" & ld_Date.ToString(STORED_DATE, CultureInfo.InvariantCulture) & "'"
            End If
            Return original
        End Function

        ''' <summary>
        ''' The value to bind: Nothing as NULL, a Boolean as -1 or 0, anything else as it is.
        ''' </summary>
        Friend Shared Function gf_Value(ByVal value As Object) As Object
            If value Is Nothing Then Return DBNull.Value
            If TypeOf value Is Boolean Then Return If(CBool(value), -1, 0)
            Return value
        End Function

        ''' <summary>
        ''' The OleDbException for an engine error: DB_E_NOTABLE for a missing table, E_FAIL otherwise,
        ''' with the engine's message.
        ''' </summary>
        Friend Shared Function gf_Error(ByVal ex As SqliteException) As OleDbException
            Dim ls_Message As String = ex.Message.Trim
            Dim li_Line As Integer = ls_Message.LastIndexOf(ControlChars.Lf)
            If li_Line >= 0 Then ls_Message = ls_Message.Substring(li_Line + 1).Trim
            If ls_Message.StartsWith("no such table", StringComparison.OrdinalIgnoreCase) Then
                Return New OleDbException(ls_Message, DB_E_NOTABLE)
            End If
            Return New OleDbException(ls_Message, E_FAIL)
        End Function

    End Class

    ''' <summary>
    ''' Jet's Left(text, n): the first n characters of the text; NULL stays NULL.
    ''' </summary>
    <SqliteFunction(Name:=JetLeftFunction.NAME, Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetLeftFunction
        Inherits SqliteFunction

        ''' <summary>The function's name in SQLite.</summary>
        Friend Const NAME As String = "JetLeft"

        Public Sub New()
        End Sub

        Public Overrides Function Invoke(ByVal args As Object()) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) OrElse args(1) Is Nothing OrElse IsDBNull(args(1)) Then Return DBNull.Value
            Dim ls_Text As String = Convert.ToString(args(0), CultureInfo.InvariantCulture)
            Dim li_Length As Integer = Math.Max(0, Convert.ToInt32(args(1), CultureInfo.InvariantCulture))
            Return ls_Text.Substring(0, Math.Min(li_Length, ls_Text.Length))
        End Function

    End Class

End Namespace
