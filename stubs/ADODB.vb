Option Strict Off
Option Explicit On
' Stand-in for ADODB (the ADO type library): the program keeps only the cursor location value
' from it, so only that enum is here.

Namespace ADODB

    Public Enum CursorLocationEnum
        adUseClient = 3
    End Enum

    ' The program also names the value alone; with the project's Import of ADODB this module
    ' makes it visible (importing the enum itself would also import Enum.Format over VB's Format).
    Public Module CursorLocationValues
        Public Const adUseClient As CursorLocationEnum = CursorLocationEnum.adUseClient
    End Module

End Namespace
