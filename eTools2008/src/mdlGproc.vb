' Module-wide state and helper routines shared across the program. It holds the SQL text, record
' counts, data buffers and dirty flags that other code reads and writes. The helpers trim strings,
' read and write string settings under HKEY_CURRENT_USER\SOFTWARE, load the company name, count
' the records matched by the current time or expense filter, format dates and escape single quotes
' for SQL. The count routines and gp_GetCompanyInfo all use the shared connection cnGlobal.
' gs_sSQLTE or gs_sSQLExp must be built before the matching count routine runs.
Option Strict Off
Option Explicit On

Imports System
Imports System.IO
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Data
Imports System.Data.OleDb
Imports TimeLock.Interop
Imports BQInstrument
Imports BQUserManagment
Imports NetAPI
Partial Module mdlGproc
    Public gs_versionNum As String
    Public g_dsTC As DataSet = New DataSet
    Public g_daTC As OleDbDataAdapter = New OleDbDataAdapter

    ''' <summary>
    ''' Full SELECT statements for the current time-entry and expense filters. gp_BuildRS and
    ''' BuildRS turn them into counts by textual replacement, so each must contain a literal "*" and
    ''' the exact ORDER BY text those routines strip.
    ''' </summary>
    Public gs_sSQLTE As String
    Public gs_sSQLExp As String

    Public strFirstBit As String
    Dim FileName As String
    Public iGotResponse As Short
    Public sfErrorResponse As String
    Public TR1 As TR
    Public CL1 As CL
    Public PR1 As PR
    Public AC1 As AC
    Public EC1 As EC
    Public FS1 As FS
    Public FSD1 As FSD
    Public EV1 As EV
    Public SEC1 As Sec
    Public PC1 As PC
    Public TER1 As TER


    Public sSQLPr As String
    Public sSQLEx As String
    Public sSQLEm As String
    Public sSQLCl As String
    Public sSQLCliContact As String
    Public sSQLEV As String
    Public sSQLEGID, sSQLEGD As String
    Public sSQLEXGID, sSQLEXGD As String
    Public sSQLPC, sSQLAI, sSQLTR As String
    Public sSQLFSID, sSQLFSD As String
    Public sSQLFSID2 As String
    Public sSqlEFSID, sSqlEFSD As String
    Public sSQLBud, sSQLBudA, sSQLBudE As String

    Public sSQLSec As String
    Public rsCLCount As Long
    Public rsPRCount As Long
    Public rsECCount As Long
    Public rsPCCount As Long
    Public rsTRCount As Long
    Public rsFSPRcount, rsFSDCount, rsEFSPRcount, rsEFSDCount As Long
    Public rsBudgetCount, rsBudgetACount, rsBudgetECount As Long
    Public rsEVCount As Long
    Public rsSecCount As Long
    Public rsCliContactCount As Long


    Public Total_Size As Long
    Public ifsCount As Short
    Public iegCount As Short
    Public iexgCount As Short

    Public iFileNum As Short

    Public MyDataClient As String
    Public MyDataCliContact As String
    Public MyDataEmpVen As String
    Public MyDataPC As String
    Public MyDataTER As String
    Public MyDataS As String

    Public MyFsdet As String
    Public MyEFsdet As String
    Public MyEmpGrpD As String
    Public MyActGrpD As String
    Public MyXctGrpD As String
    Public MyBudDet As String
    Public MyBudDetA As String
    Public MyBudDetE As String

    Public MyDataHeader As String
    Public MyDataProject As String
    Public MyDataEmpOrVenGrp As String
    Public MyDataEmpGrpDet As String
    Public MyDataExpGrp As String
    Public MyDataExpGrpDet As String
    Public MyDataFeeSchedule As String
    Public MyDataFeeSchDetail As String
    Public MyDataEFeeSchedule As String
    Public MyDataEFeeSchDetail As String
    Public MyDataBudget As String
    Public MyDataBudgetActivity As String
    Public MyDataBudgetExpense As String
    Public MyDataExpense As String
    Public MyDataSecurity As String

    Public gs_NetString As String

    Public MyDataArrayClient() As String
    Public gb_CancelPressed As Boolean
    Public gs_TLKey As String
    Public gs_TLKeySQL As String

    Public isDirtyClient As Boolean = False
    Public isDirtyProject As Boolean = False
    Public isDirtyActivity As Boolean = False
    Public isDirtyExpense As Boolean = False
    Public isDirtyEmpVen As Boolean = False
    Public isDirtyProjctn As Boolean = False
    Public isDirtyTerms As Boolean = False

    ''' <summary>
    ''' Trims both ends, treating every character with code 32 or lower (space, tab, CR, LF and
    ''' other control characters) as blank, so vbTab &amp; "ab" &amp; vbCrLf gives "ab"; an empty or
    ''' all-blank input returns Nothing.
    ''' </summary>
    Public Function MyTrim(ByVal inString As String) As String
        MyTrim = MyRTrim(MyLTrim(inString))
    End Function
    Public Function MyRTrim(ByVal inString As String) As String
        Dim StringEnd As Long
        'StringEnd DS and get an initial value for the length of the input string
        StringEnd = Len(inString)
        'if the string has a length greater than 0 then proceed
        If StringEnd > 0 Then
            'While the character at stringend is less than 32 is less than 32 keep
            'reducing the string end by a position
            Do While (Asc(Mid(inString, StringEnd, 1)) <= 32)
                ' Walks back from the last character; if every character is blank the function
                ' exits before assigning, so its result stays Nothing.
                StringEnd = StringEnd - 1
                'Check to see if we are at the beginning of the string if we are
                'exit the sub without setting the return value and return a zero length string instead.
                If StringEnd = 0 Then Exit Function
            Loop
            'Set the return value.
            MyRTrim = Left(inString, StringEnd)
        End If
    End Function
    ''' <summary>
    ''' Scans forward to the first character above code 32 and returns the rest, so "  x" stops at
    ''' position 3 and yields "x"; running past the end leaves the result as Nothing.
    ''' </summary>
    Public Function MyLTrim(ByVal inString As String) As String
        Dim StringStart, StringEnd As Long
        'Get the length of the input string
        StringEnd = Len(inString)
        'if the string length is greater than 0 proceed
        If StringEnd > 0 Then
            'Set start to the first char in the string
            StringStart = 1
            'While the start character is less than 32 keep increasing the starting
            'position by one
            Do While (Asc(Mid(inString, StringStart, 1)) <= 32)
                StringStart = StringStart + 1
                'CHeck to see if we have reached the end of the string if so exit
                'the funciton without setting its value and in so doing return a
                'zero length string
                If StringStart > StringEnd Then Exit Function
            Loop
            'Return the string
            MyLTrim = Mid(inString, StringStart)
        End If
    End Function


    ''' <summary>
    ''' Creates the key HKCU\SOFTWARE\&lt;vendor&gt;\AppName\SectionName if it does not exist and
    ''' stores KeyValue as a string value. SectionName, KeyName and KeyValue are trimmed, AppName is
    ''' not, and gf_GetRegSetting must build the same path to read the value back. Errors are passed
    ''' to gp_ExceptionHandler and not rethrown.
    ''' </summary>
    Public Sub gf_SaveRegSetting(ByRef AppName As String, ByRef SectionName As String, ByRef KeyName As String, ByRef KeyValue As String)

        Try
            Dim key As String
            Dim Section As String
            Dim the_Value As String = ""
            Section = "SOFTWARE\BRINOMEX\" & AppName & "\" & Trim(SectionName)
            Dim regKey As Microsoft.Win32.RegistryKey = Registry.CurrentUser.CreateSubKey(Section)
            key = KeyName.Trim

            the_Value = KeyValue.Trim
            regKey.SetValue(key, the_Value)
            regKey.Close()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try

    End Sub

    ''' <summary>
    ''' Reads a value written by gf_GetRegSetting's partner gf_SaveRegSetting from the same path. A
    ''' missing section key returns DefaultValue untouched, while a missing value name returns
    ''' DefaultValue trimmed. If an exception is handled, the function returns Nothing.
    ''' </summary>
    Public Function gf_GetRegSetting(ByVal AppName As String, ByVal SectionName As String, ByVal KeyName As String, ByVal DefaultValue As String) As String

        Try
            Dim the_Value As String = ""
            Dim key As String = KeyName.Trim
            Dim Section As String

            Section = "SOFTWARE\BRINOMEX\" & AppName & "\" & Trim(SectionName)
            Dim regKey As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey(Section)

            If regKey Is Nothing Then
                gf_GetRegSetting = DefaultValue
                Exit Function
            End If

            ' GetValue supplies DefaultValue when the name is absent, and CStr converts any
            ' non-string registry value to text.
            the_Value = CStr(regKey.GetValue(key, DefaultValue))

            Dim myReturn As String = the_Value.Trim
            If (regKey IsNot Nothing) Then
                regKey.Close()
            End If

            gf_GetRegSetting = myReturn
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try

    End Function
    ''' <summary>
    ''' Loads gs_CoName from the Company table through cnGlobal, which must already be open because
    ''' this routine does not open it. If there are several rows the last one wins, and on any error
    ''' the name is blanked.
    ''' </summary>
    Public Sub gp_GetCompanyInfo()
        ' make sql to get the company info
        Dim rsComp As OleDbCommand = New OleDbCommand("SELECT * FROM Company;", cnGlobal)
        Dim reader As OleDbDataReader

        Try
            reader = rsComp.ExecuteReader

            While reader.Read
                ' Appending "" turns a DBNull column into an empty string instead of raising a
                ' cast error.
                gs_CoName = reader("CoName") & "" & ""
            End While
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            gs_CoName = ""
        Finally
            If reader IsNot Nothing AndAlso reader.IsClosed = False Then
                reader.Close()
                reader = Nothing
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Counts the expense records matched by gs_sSQLExp and updates frmMainExpense. The count goes
    ''' into Label10, and Send and View are enabled only when the count is above zero. The shared
    ''' connection is opened first if it is closed.
    ''' </summary>
    Public Sub BuildRS()
        Try
            Dim rsClient As OleDbCommand
            Dim Entries As Double
            Dim strDisplay As String
            Dim sSQLTemp As String
            If cnGlobal.State = ConnectionState.Closed Then
                cnGlobal.Open()
            End If
            ' Example: "SELECT * FROM ExpenseLog WHERE ... ORDER BY ExpenseLog.ELDate" becomes
            ' "SELECT COUNT(ExpenseLog.ELDate) FROM ExpenseLog WHERE ...". The ORDER BY has to go
            ' because ordering a single aggregate row by a non-grouped column is rejected. Replace
            ' changes every "*" in the text, not just the select list.
            sSQLTemp = Replace(gs_sSQLExp, "*", "COUNT(ExpenseLog.ELDate)")
            sSQLTemp = Replace(sSQLTemp, "ORDER BY ExpenseLog.ELDate", " ")
            rsClient = New OleDbCommand(sSQLTemp, cnGlobal)
            ' ExecuteScalar returns the first column of the first row, which is the count.
            Entries = CDbl(rsClient.ExecuteScalar())
            With frmMainExpense.DefInstance
                .Label10.Text = " Selected Records = " & Entries
                If Entries > 0 Then
                    strDisplay = "Based on your filters, " & Entries & " records were found." & vbLf
                    strDisplay = strDisplay + "You can now email them by clicking on the Send button below" & vbLf
                    .cmdSend.Enabled = True
                    .cmdView.Enabled = True
                Else
                    strDisplay = "Based on your filters, NO records were found." & vbLf
                    .cmdSend.Enabled = False
                    .cmdView.Enabled = False
                End If
            End With
            rsClient = Nothing
        Catch ex As Exception
            ' Connection failures are recognised by their message text and reported under a
            ' different caption from other errors.
            If InStr(ex.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Then
                gp_ExceptionHandler(ex, False, "Connect Error...")
            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds month/day/year without zero padding, so month 3 and day 7 give "3/7/" followed by the
    ''' year, which suits SQL literals that expect US ordering. If an error occurs, the function
    ''' returns a fixed fallback string instead.
    ''' </summary>
    Public Function MakeUSDATE(ByVal inDate As Date) As String
        On Error Resume Next
        MakeUSDATE = inDate.Month & "/" & inDate.Day & "/" & inDate.Year
        If Err.Number <> 0 Then MakeUSDATE = "01/01/1000"
    End Function
    ''' <summary>
    ''' Counts the records matched by gs_sSQLTE and updates frmMaintime the same way BuildRS does
    ''' for expenses. This version also treats the message "Connection failure" as a connect error
    ''' and disposes the command in Finally.
    ''' </summary>
    Public Sub gp_BuildRS()
        Dim rsClient As OleDbCommand

        Try
            Dim Entries As Double
            Dim sSQLTemp As String
            If cnGlobal.State = ConnectionState.Closed Then
                cnGlobal.Open()
            End If
            ' Same rewrite as in BuildRS: the "*" becomes COUNT(TimeEntry.TEDate) and the ORDER BY
            ' clause is blanked out.
            sSQLTemp = Replace(gs_sSQLTE, "*", "COUNT(TimeEntry.TEDate)")
            sSQLTemp = Replace(sSQLTemp, "ORDER BY TimeEntry.TEDate", " ")
            rsClient = New OleDbCommand(sSQLTemp, cnGlobal)
            Entries = CDbl(rsClient.ExecuteScalar())
            With frmMaintime.DefInstance
                .Label10.Text = " Selected Records = " & Entries
                If Entries > 0 Then
                    .cmdSend.Enabled = True
                    .cmdView.Enabled = True
                Else
                    .cmdSend.Enabled = False
                    .cmdView.Enabled = False
                End If
            End With
        Catch ex As Exception
            If InStr(ex.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Or ex.Message = "Connection failure" Then
                gp_ExceptionHandler(ex, False, "Connect Error...")
            Else
                gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            End If
        Finally
            If rsClient IsNot Nothing Then
                rsClient.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, for example it's
    ''' becomes it''s. Every other character is copied unchanged, and an empty input gives an empty
    ''' result.
    ''' </summary>
    Public Function gf_CleanString(ByRef sInput As String) As String
        Dim iCounter As Short
        Dim sOutput As String = ""
        For iCounter = 1 To Len(sInput)
            If Mid(sInput, iCounter, 1) = "'" Then
                sOutput = sOutput & "''"
            Else
                sOutput = sOutput & Mid(sInput, iCounter, 1)
            End If
        Next iCounter
        gf_CleanString = sOutput

    End Function

#Region "Auditing Flags"


    Public gb_ClickedFromLoginMenu As Boolean = False

#End Region 'Auditing Flags



End Module
