Option Strict Off
Option Explicit On

''' <summary>
''' Asks which kind of company database to open next. gf_FiveOptionDialog checks the button of the
''' database in use, shows the dialog, and reads OkPressed and SelectedOption after it closes.
''' </summary>
Partial Public Class frmOptionDlg
    Inherits System.Windows.Forms.Form

    Private fb_OkPressed As Boolean = False
    Private fe_SelectedOption As SelectedOptions = SelectedOptions.AccessOption

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' True only when the dialog was closed with OK; the close box and Cancel leave it False.
    ''' </summary>
    Public ReadOnly Property OkPressed() As Boolean
        Get
            Return fb_OkPressed
        End Get
    End Property

    Public ReadOnly Property SelectedOption() As SelectedOptions
        Get
            Return fe_SelectedOption
        End Get
    End Property

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If optOpenSQL.Checked Then
            fe_SelectedOption = SelectedOptions.SQLOption
        Else
            fe_SelectedOption = SelectedOptions.AccessOption
        End If
        fb_OkPressed = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        fb_OkPressed = False
        Me.Close()
    End Sub

End Class
