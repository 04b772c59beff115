Option Strict Off
Option Explicit On

''' <summary>
''' Tells of an available update. gp_GetUpdates(True) fills txtMessage with the update notes (RTF)
''' and lblLink.Tag with the address of the change log, then runs this form. Download Now runs the
''' real update, gp_GetUpdates(False).
''' </summary>
Partial Public Class frmUpdate
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        Me.Hide()
        gp_GetUpdates(False)
        Me.Close()
    End Sub

    Private Sub cmdLater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLater.Click
        Me.Close()
    End Sub

    Private Sub lblLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLink.LinkClicked
        Try
            If lblLink.Tag & "" <> "" Then
                Process.Start(CStr(lblLink.Tag))
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
        End Try
    End Sub

End Class
