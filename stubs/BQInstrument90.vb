Option Strict Off
Option Explicit On
' Stand-in for BQInstrument90, the maker's usage-tracking service. Nothing in the program creates
' a clsInstrument and every call is guarded by a test for Nothing, so this plain stand-in does
' nothing.

Namespace BQInstrument90

    Public Class clsInstrument

        ' Would report that the named screen was opened; does nothing here.
        Public Sub StartUsageTrack(ByVal formName As String)
        End Sub

    End Class

End Namespace
