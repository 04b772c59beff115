Option Strict Off
Option Explicit On

''' <summary>
''' The splash shown while Sub main opens the company file, with its progress bar, and the About
''' box (frmNavigator and frmMainUpdate hide the progress bar and its label and show cmdClose).
''' It shows the company name that Sub main puts on it after gp_GetCompanyInfo.
''' </summary>
Partial Public Class frmsplash
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmsplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblProduct.Text = Application.ProductName & "  " & Application.ProductVersion
        lblCoName.Text = gs_CoName
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
