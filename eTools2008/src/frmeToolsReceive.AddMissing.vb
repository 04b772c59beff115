Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

#Region " Add missing related records "

    ''' <summary>
    ''' Adds a term of this name to TermsTable, and to g_dsTC's TERMS so the record being received
    ''' can take its TermID.
    ''' </summary>
    Private Sub fp_AddMissingTerm(ByVal ls_Name As String)
        Dim lo_Cmd As OleDbCommand
        Dim lg_TermID As System.Guid = System.Guid.NewGuid
        Dim lo_Row As DataRow

        Try
            lo_Cmd = New OleDbCommand("INSERT INTO TermsTable (TermID, Name, GraceDays) VALUES (?, ?, 0);", cnGlobal)
            lo_Cmd.Parameters.AddWithValue("@TermID", lg_TermID)
            lo_Cmd.Parameters.AddWithValue("@Name", ls_Name)
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.Dispose()

            If g_dsTC.Tables.Contains("TERMS") Then
                lo_Row = g_dsTC.Tables("TERMS").NewRow()
                lo_Row("TermID") = lg_TermID
                lo_Row("Name") = ls_Name
                g_dsTC.Tables("TERMS").Rows.Add(lo_Row)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a currency for this country to CurrencyMultiplier, and to g_dsTC's CURRENCY so the
    ''' record being received can take its CurrencyID.
    ''' </summary>
    Private Sub fp_AddMissingCurrency(ByVal ls_Country As String)
        Dim lo_Cmd As OleDbCommand
        Dim lg_CurrencyID As System.Guid = System.Guid.NewGuid
        Dim lo_Row As DataRow

        Try
            lo_Cmd = New OleDbCommand("INSERT INTO CurrencyMultiplier (CurrencyID, Country) VALUES (?, ?);", cnGlobal)
            lo_Cmd.Parameters.AddWithValue("@CurrencyID", lg_CurrencyID)
            lo_Cmd.Parameters.AddWithValue("@Country", ls_Country)
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.Dispose()

            If g_dsTC.Tables.Contains("CURRENCY") Then
                lo_Row = g_dsTC.Tables("CURRENCY").NewRow()
                lo_Row("CurrencyID") = lg_CurrencyID
                lo_Row("Country") = ls_Country
                g_dsTC.Tables("CURRENCY").Rows.Add(lo_Row)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a service fee schedule with this ID when none exists, for office staff to complete.
    ''' </summary>
    Public Sub gp_AddMissingSFS(ByVal ls_FSID As String)
        fp_AddMissingRecord("FeeSchedule", "FSID", ls_FSID, "FSName", "Please complete")
    End Sub

    ''' <summary>
    ''' Adds an expense fee schedule with this ID when none exists, for office staff to complete.
    ''' </summary>
    Public Sub gp_AddMissingEFS(ByVal ls_FSExpID As String)
        fp_AddMissingRecord("FeeScheduleExp", "FSExpID", ls_FSExpID, "FSName", "Please complete")
    End Sub

    ''' <summary>
    ''' ls_Type "Activity" adds a missing activity code (code and sub split at ":"), any other
    ''' value a missing activity group. The user is told what was added.
    ''' </summary>
    Public Sub gp_AddMissingActivityOrGroup(ByVal ls_ID As String, ByVal ls_Type As String)
        Dim lo_Cmd As OleDbCommand
        Dim ls_Label As String
        Dim li_Sep As Integer

        Try
            If ls_ID.Trim = "" Then Exit Sub

            If ls_Type = "Activity" Then
                ls_Label = gs_ActivityCode_CusLabels(0)
                lo_Cmd = New OleDbCommand("SELECT COUNT(*) FROM Activity WHERE ActivityID=?;", cnGlobal)
            Else
                ls_Label = gs_ActivityCode_CusLabels(0) & " Group"
                lo_Cmd = New OleDbCommand("SELECT COUNT(*) FROM ActivityGroup WHERE AGID=?;", cnGlobal)
            End If
            lo_Cmd.Parameters.AddWithValue("@ID", ls_ID)
            If lo_Cmd.ExecuteScalar() > 0 Then
                lo_Cmd.Dispose()
                Exit Sub
            End If

            lo_Cmd.Parameters.Clear()
            If ls_Type = "Activity" Then
                li_Sep = InStr(ls_ID, ":")
                lo_Cmd.CommandText = "INSERT INTO Activity (ActivityID, ActivityCode, ActivitySub, ActivityBillable, ActivityDescription, Tax1_Rate, Tax2_Rate, Tax3_Rate, IsInActive) VALUES (?, ?, ?, 0, ?, 0, 0, 0, 0);"
                lo_Cmd.Parameters.AddWithValue("@ActivityID", ls_ID)
                lo_Cmd.Parameters.AddWithValue("@ActivityCode", If(li_Sep > 0, Microsoft.VisualBasic.Left(ls_ID, li_Sep - 1), ls_ID))
                lo_Cmd.Parameters.AddWithValue("@ActivitySub", If(li_Sep > 0, Mid(ls_ID, li_Sep + 1), ""))
                lo_Cmd.Parameters.AddWithValue("@ActivityDescription", "Please complete")
            Else
                lo_Cmd.CommandText = "INSERT INTO ActivityGroup (AGID, AGDesc) VALUES (?, ?);"
                lo_Cmd.Parameters.AddWithValue("@AGID", ls_ID)
                lo_Cmd.Parameters.AddWithValue("@AGDesc", "Please complete")
            End If
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.Dispose()

            MessageBox.Show("The " & ls_Label & " " & ls_ID & " did not exist in your database and has been added." & vbCrLf & "Please complete it.", "eTools 2008", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a placeholder employee through gf_AddOrModifyEmployee when none has this ID.
    ''' </summary>
    Private Sub fp_AddMissingEmployee(ByVal ls_EmployeeID As String)
        Dim lo_Builder As OleDbCommandBuilder

        OleDbDataAdapter_Emp = New OleDbDataAdapter("SELECT * FROM Employee WHERE EmployeeID=?;", cnGlobal)
        OleDbDataAdapter_Emp.SelectCommand.Parameters.AddWithValue("EmployeeID", ls_EmployeeID)
        lo_Builder = New OleDbCommandBuilder(OleDbDataAdapter_Emp)
        Try
            dsEmployee.Clear()
            OleDbDataAdapter_Emp.Fill(dsEmployee, "Employee")
            If dsEmployee.Tables("Employee").Rows.Count = 0 Then
                gf_AddOrModifyEmployee("ADD", dsEmployee, OleDbDataAdapter_Emp, ls_EmployeeID)
            End If
        Finally
            lo_Builder.Dispose()
            OleDbDataAdapter_Emp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a row holding only its key and a name column when no row has the key.
    ''' </summary>
    Private Sub fp_AddMissingRecord(ByVal ls_Table As String, ByVal ls_KeyColumn As String, ByVal ls_Key As String, ByVal ls_NameColumn As String, ByVal ls_Name As String)
        Dim lo_Cmd As OleDbCommand

        lo_Cmd = New OleDbCommand("SELECT COUNT(*) FROM " & ls_Table & " WHERE " & ls_KeyColumn & "=?;", cnGlobal)
        lo_Cmd.Parameters.AddWithValue("@Key", ls_Key)
        If lo_Cmd.ExecuteScalar() = 0 Then
            lo_Cmd.CommandText = "INSERT INTO " & ls_Table & " (" & ls_KeyColumn & ", " & ls_NameColumn & ") VALUES (?, ?);"
            lo_Cmd.Parameters.Clear()
            lo_Cmd.Parameters.AddWithValue("@Key", ls_Key)
            lo_Cmd.Parameters.AddWithValue("@Name", ls_Name)
            lo_Cmd.ExecuteNonQuery()
        End If
        lo_Cmd.Dispose()
    End Sub

#End Region

End Class
