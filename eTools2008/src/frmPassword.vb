Option Strict Off
Option Explicit On

''' <summary>
''' The login dialog, shown through DefInstance: when the navigator first activates with security
''' on, after another company database is opened, and from the Login menu. A user whose password
''' checkLogin accepts and whom gf_UserLog admits becomes gs_UserID, and gb_Success is set.
''' </summary>
Partial Public Class frmPassword
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmPassword

    Public Shared ReadOnly Property DefInstance() As frmPassword
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New frmPassword()
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The same instance is shown again and again, so each showing starts from the current user
    ''' and an empty password.
    ''' </summary>
    Private Sub frmPassword_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            txtUserID.Text = gs_UserID & ""
            txtPassword.Text = ""
            If txtUserID.Text = "" Then
                txtUserID.Focus()
            Else
                txtPassword.Focus()
            End If
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim ls_UserID As String

        Try
            ls_UserID = txtUserID.Text.Trim
            If ls_UserID = "" Then
                MessageBox.Show("Please enter your User ID.", "Login", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtUserID.Focus()
                Exit Sub
            End If

            ' checkLogin tells the user when the password is wrong; the dialog stays open for
            ' another try.
            If Not checkLogin(ls_UserID, txtPassword.Text.Trim) Then
                txtPassword.Text = ""
                txtPassword.Focus()
                Exit Sub
            End If

            ' From the Login menu another user may still be logged on; opening a database has
            ' already logged the previous user off.
            If gb_ClickedFromLoginMenu And (gs_UserID & "") <> "" Then
                Call gf_UserLog(gs_UserID, "LOGOFF")
            End If

            ' gf_UserLog refuses (0) when all purchased licenses are in use, and says so.
            If gf_UserLog(ls_UserID, "LOGON") = 0 Then
                gb_Success = False
                Exit Sub
            End If

            gs_UserID = ls_UserID
            gb_Success = True
            gi_PassswordCancel = 0
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Cancel, Esc or the close box. From the Login menu the user already logged on stays; anywhere
    ''' else no one is logged on, and the navigator closes when it asked for the login at start.
    ''' </summary>
    Private Sub frmPassword_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            gi_PassswordCancel = 1
            If Not gb_ClickedFromLoginMenu Then
                gb_Success = False
            End If
        End If
    End Sub

End Class
