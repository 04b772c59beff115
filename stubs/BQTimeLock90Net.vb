' Stand-in for BQTimeLock90Net, the maker's licensing library (module TimeLockRegLicProc), which
' can't be had. It ALWAYS REFUSES: gf_CheckLicensing, gf_ValidateLicenseKey and
' gf_ValidateAndSaveRegKey return False, and gf_CheckTimeLock returns 1, a refusal (not 999 or
' 1000, the trial answers). No key, company name, setting, date or start makes it pass, and
' nothing can set it to pass: it reads nothing and keeps no state of its own.
' Only the fields and functions the program uses are here.
Namespace BQTimeLock90Net

    Public Module TimeLockRegLicProc

        ' The product the program checks for. The program sets these itself (the startup wizard,
        ' and the trial answers of gf_CheckTimeLock); until then they hold the plain values it
        ' passes to the checks. The licence key and the number of paid users stay empty.
        Public gs_ProdFlavor As String = ""
        Public gs_ProdCode As String = "ET08"
        Public gs_ProdName As String = "eTools"
        Public gs_ProdAppendChars As String = "2008V900"
        Public gs_Lickey As String = ""
        Public gvi_NumOfPaidUsers As Integer = 0

        ''' <summary>
        ''' Whether the company's licence is valid. Always False.
        ''' </summary>
        Public Function gf_CheckLicensing(ByVal cn As Object, ByVal CoName As String, ByVal ProdCode As String, ByVal ProdName As String, ByVal AppendChars As String) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' The time lock: 0 or less lets the program go on, 999 and 1000 are trial answers, any
        ''' other positive value refuses. Always 1.
        ''' </summary>
        Public Function gf_CheckTimeLock(ByVal CoName As String, ByVal ProdCode As String, ByVal ProdName As String, ByVal AppendChars As String) As Integer
            Return 1
        End Function

        ''' <summary>
        ''' Whether the licence key is valid for the company. Always False.
        ''' </summary>
        Public Function gf_ValidateLicenseKey(ByVal cn As Object, ByVal CoName As String, ByVal ProdCode As String, ByVal ProdName As String, ByVal AppendChars As String, ByVal LicKey As String) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Whether the registration key is valid and saved. Always False; nothing is saved.
        ''' </summary>
        Public Function gf_ValidateAndSaveRegKey(ByVal RegKey As String, ByVal CoName As String, ByVal ProdCode As String, ByVal AppendChars As String) As Boolean
            Return False
        End Function

    End Module

End Namespace
