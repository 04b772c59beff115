''' <summary>
''' What the tests share: a company file made from the shipped schema, opened the way Sub main
''' opens it, and the answers to the program's message boxes.
''' </summary>
Public Module TestSupport
    Public Const ProgramKey As String = "Software\BRINOMEX\ET90"

    ''' <summary>A new company file made from schema.sql with Debian's sqlite3.</summary>
    Public Function MakeCompanyFile(Optional ByVal extraSql As String = "") As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "etools-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "company.mdb")
        RunSql(file, IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql")) & vbLf & extraSql)
        Return file
    End Function

    ''' <summary>Runs SQL on a company file with sqlite3, outside the program; returns what it prints.</summary>
    Public Function RunSql(ByVal file As String, ByVal sql As String) As String
        Dim info As New ProcessStartInfo("sqlite3", "-batch """ & file & """")
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardOutput = True
        Using sqlite As Process = Process.Start(info)
            sqlite.StandardInput.Write(sql)
            sqlite.StandardInput.Close()
            Dim output As String = sqlite.StandardOutput.ReadToEnd()
            sqlite.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    ''' <summary>Points the program's registry at the file and opens it as Sub main does.</summary>
    Public Sub OpenCompanyFile(ByVal file As String)
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        Num_of_open_Cn = 0
        gp_WritetoReg(ProgramKey, "DataProvider", "JET")
        gp_WritetoReg(ProgramKey, "Database", file)
        gp_GetDBInfo("REG")
        Assert.True(gb_fileOK, "the company file did not open")
        gp_GetCompanyInfo()
        gp_cnGlobal(True)
    End Sub
End Module

''' <summary>
''' Answers every message box the program shows while it is in use, and keeps their texts. A
''' thread timer answers each box once, on the thread that shows it, so a test waiting for the
''' mail download's boxes need not run the UI's messages meanwhile.
''' </summary>
Public Class MessageBoxes
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    ' The button each box is answered with; a test may change it between boxes.
    Public Answer As DialogResult
    Private ReadOnly answered As New HashSet(Of Form)
    Private ReadOnly timer As Threading.Timer

    Public Sub New(Optional ByVal answer As DialogResult = DialogResult.OK)
        Me.Answer = answer
        timer = New Threading.Timer(AddressOf AnswerBoxes, Nothing, 50, 50)
    End Sub

    Private Sub AnswerBoxes(ByVal state As Object)
        Dim forms As New List(Of Form)
        Try
            For Each f As Form In Application.OpenForms
                forms.Add(f)
            Next
        Catch ex As InvalidOperationException
            Return
        End Try
        For Each f As Form In forms
            Dim text As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If text Is Nothing OrElse Not f.IsHandleCreated OrElse Not answered.Add(f) Then Continue For
            SyncLock Texts
                Texts.Add(f.Text & ": " & CStr(text.GetValue(f)))
            End SyncLock
            f.BeginInvoke(New Action(Of Form)(AddressOf Close), f)
        Next
    End Sub

    Private Sub Close(ByVal f As Form)
        f.DialogResult = Answer
        f.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
