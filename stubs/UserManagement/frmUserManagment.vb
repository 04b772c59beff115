Option Strict Off
Option Explicit On
' Stand-in for BQUserManagment90.frmUserManagment, the maker's licensing and user-management
' dialog, which can't be had. It is compiled as source into the program (it needs the database
' stand-in, stubs/OleDb). It lists the company's employees (table Employee) and saves which of them
' use this product as WebUsers rows: EmployeeID, and Misc1 = product code (gs_ProdCode &
' gs_prodVersion, e.g. "ET08"), which is what the program counts with Left(Misc1,4).
' The help members are accepted and kept; this dialog has no help.

Imports System.Data.OleDb

Namespace Global.BQUserManagment90

    Partial Public Class frmUserManagment
        Inherits System.Windows.Forms.Form

        ' Set by the caller before ShowDialog.
        Public connectionString As String
        Public gs_prodVersion As String
        Public gs_ProdCode As String
        Public gs_GroupHelpMapID As Integer
        Public gsHelpFilePath As String
        Public gsDwData As Integer

        ' EmployeeID of each line of lstUsers, in the same order.
        Private fo_EmployeeIDs As New List(Of String)

        Public Sub New()
            InitializeComponent()
        End Sub

        Private ReadOnly Property ProductCode() As String
            Get
                Return (gs_ProdCode & gs_prodVersion).ToUpper
            End Get
        End Property

        Private Sub frmUserManagment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Dim lo_Users As New List(Of String)
            Dim lo_cn As OleDbConnection
            Dim lo_cmd As OleDbCommand
            Dim lo_rs As OleDbDataReader
            Dim li_Index As Integer
            Dim ls_ID As String

            Try
                lo_cn = New OleDbConnection(connectionString)
                lo_cn.Open()

                ' The product's users; the table is made as the program makes it when the file
                ' has none yet.
                lo_cmd = New OleDbCommand("SELECT EmployeeID FROM WebUsers WHERE Left(Misc1,4) = ?;", lo_cn)
                lo_cmd.Parameters.AddWithValue("?", ProductCode)
                Try
                    lo_rs = lo_cmd.ExecuteReader()
                    While lo_rs.Read
                        lo_Users.Add((lo_rs("EmployeeID") & "").Trim.ToUpper)
                    End While
                    lo_rs.Close()
                Catch ex As OleDbException
                    If ex.ErrorCode <> &H80040E37 Then Throw
                    lo_cmd.Parameters.Clear()
                    lo_cmd.CommandText = "CREATE TABLE WebUsers ( EmployeeID VARCHAR(15) NOT NULL, Misc1 VARCHAR(50) NULL, Misc2 VARCHAR(50) NULL );"
                    lo_cmd.ExecuteNonQuery()
                End Try

                lo_cmd = New OleDbCommand("SELECT EmployeeID, EmpFName, EmpLName FROM Employee ORDER BY EmployeeID;", lo_cn)
                lo_rs = lo_cmd.ExecuteReader()
                While lo_rs.Read
                    ls_ID = (lo_rs("EmployeeID") & "").Trim
                    fo_EmployeeIDs.Add(ls_ID)
                    li_Index = lstUsers.Items.Add(ls_ID & " - " & (lo_rs("EmpFName") & " " & lo_rs("EmpLName")).Trim)
                    lstUsers.SetItemChecked(li_Index, lo_Users.Contains(ls_ID.ToUpper))
                End While
                lo_rs.Close()

                Me.Text = "Licensing & User Management (" & ProductCode & ")"
            Catch ex As Exception
                MessageBox.Show(ex.Message, "User Management", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                If lo_cn IsNot Nothing Then lo_cn.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Replaces the product's WebUsers rows by one row per checked employee.
        ''' </summary>
        Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
            Dim lo_cn As OleDbConnection
            Dim lo_cmd As OleDbCommand
            Dim li_Index As Integer

            Try
                lo_cn = New OleDbConnection(connectionString)
                lo_cn.Open()
                lo_cmd = New OleDbCommand("DELETE FROM WebUsers WHERE Left(Misc1,4) = ?;", lo_cn)
                lo_cmd.Parameters.AddWithValue("?", ProductCode)
                lo_cmd.ExecuteNonQuery()

                lo_cmd.CommandText = "INSERT INTO WebUsers (EmployeeID, Misc1) VALUES (?, ?);"
                For Each li_Index In lstUsers.CheckedIndices
                    lo_cmd.Parameters.Clear()
                    lo_cmd.Parameters.AddWithValue("?", fo_EmployeeIDs(li_Index))
                    lo_cmd.Parameters.AddWithValue("?", ProductCode)
                    lo_cmd.ExecuteNonQuery()
                Next
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "User Management", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                If lo_cn IsNot Nothing Then lo_cn.Close()
            End Try
        End Sub

        Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
            Me.Close()
        End Sub

    End Class

End Namespace
