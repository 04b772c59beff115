Option Strict Off
Option Explicit On

''' <summary>
''' The progress window of an update download. gf_GetWebDoc shows it, sets the caption in Text2
''' and moves pbProg and txtProg after each block read; Cancel sets gb_CancelPressed, which that
''' loop checks.
''' </summary>
Partial Public Class msgForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        gb_CancelPressed = True
    End Sub

End Class
