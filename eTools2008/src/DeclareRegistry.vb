Option Strict Off
Option Explicit On
Module DeclareRegistry
    Public Declare Function GetComputerName Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer

    Public Sub gp_WritetoReg(ByRef BufferString As String, ByRef TheKey As String, ByRef TheKeyValue As String)
        ' CreateSubKey also opens an existing subkey, so writing needs no existence check first.
        With Microsoft.Win32.Registry.CurrentUser.CreateSubKey(BufferString)
            .SetValue(TheKey, TheKeyValue)
            .Close()
        End With
    End Sub


    Public Function gf_GetfromReg(ByRef keybuffer As String, ByRef KeyValue As String) As String
        Dim Reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(keybuffer)
        If Reg Is Nothing Then Return ""
        ' A missing subkey returns "", but a missing value under an existing subkey returns
        ' Nothing. Value names match without regard to case, as on Windows.
        Dim ls_Name As String = KeyValue
        gf_GetfromReg = Reg.GetValue(Array.Find(Reg.GetValueNames(), Function(n) String.Compare(n, ls_Name, True) = 0))
        If Not Reg Is Nothing Then Reg.Close()
    End Function

End Module
