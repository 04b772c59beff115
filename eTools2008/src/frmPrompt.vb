Option Strict Off
Option Explicit On

''' <summary>
''' Asks for a password: the callers set the caption and Label1, show it modal and read TextBox1
''' after it closes. A blank answer means no password was given, so Cancel and the close box
''' leave TextBox1 empty.
''' </summary>
Partial Public Class frmPrompt
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmPrompt_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            TextBox1.Text = ""
        End If
    End Sub

End Class
