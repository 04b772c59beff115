' Saves this receive form's window placement, folder locations and option choices as settings when
' it closes, then releases its datasets and hands focus back to the navigator. The drive,
' directory and file list handlers form a chain: choosing a drive sets Dir1.Path, which raises
' Dir1.Change, which sets File1.Path, which raises File1.PathChange. State shared with other code
' is the loaded flag in mdlGMain, this form's DefInstance and the navigator's status strip.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

    Private Sub frmeToolsReceive_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim s As String
        Try

            ' The loaded flag is cleared before any setting is written, so it is already False
            ' even if a later save throws.
            mdlGMain.IsLoaded_frmMainReceive = False
            ' Position and size are saved only in the normal state, so closing while maximized or
            ' minimized keeps the last normal bounds. State is stored as "0" for normal and "2"
            ' for maximized, and a minimized close writes no State at all.
            If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then

                gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "Top", Me.Top)
                gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "Height", Me.Height)
                gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "Width", Me.Width)
                gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "Left", Me.Left)
                gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "State", CStr(0))
            End If
            If Me.WindowState = FormWindowState.Maximized Then
                gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "State", CStr(2))
            End If
            ' When the location box is unchecked, both folder keys are reset to the application
            ' startup folder rather than keeping the last browsed path.
            If Me.chkfollocation.CheckState = CheckState.Checked Then
                gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "Dir1", Me.Dir1.Path)
                gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "File1", Me.File1.Path)
            Else
                gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "Dir1", Application.StartupPath)
                gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "File1", Application.StartupPath)
            End If
            ' Option buttons are stored as CStr of a Boolean, "True" or "False". chkTEDupe and
            ' chkELDupe store CStr of their CheckState enum instead, which gives its number, such
            ' as "1" for Checked. Code that reads these keys back must parse the two forms
            ' differently.
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "optTENoCopy", CStr(Me.optTENoCopy.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "optTECopy", CStr(Me.optTECopy.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "optTEAskCopy", CStr(Me.optTEAskCopy.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "chkTEDupe", CStr(Me.chkTEDupe.CheckState))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "chkDupeTEoverwrite", CStr(Me.chkDupeTEoverwrite.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "chkDupeTENew", CStr(Me.chkDupeTENew.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "optELNoCopy", CStr(Me.optELNoCopy.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "optELCopy", CStr(Me.optELCopy.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "optELAskCopy", CStr(Me.optELAskCopy.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "chkELDupe", CStr(Me.chkELDupe.CheckState))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "chkDupeEEOverwrite", CStr(Me.chkDupeEEOverwrite.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "chkDupeEENew", CStr(Me.chkDupeEENew.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptProjectNO", CStr(Me.OptProjectNO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptProjectABO", CStr(Me.OptProjectABO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptProjectO", CStr(Me.OptProjectO.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptClientNO", CStr(Me.OptClientNO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptClientABO", CStr(Me.OptClientABO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptClientO", CStr(Me.OptClientO.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptCliConNO", CStr(Me.OptCliConNO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptCliConABO", CStr(Me.OptCliConABO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptCliConO", CStr(Me.OptCliConO.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptActivityNO", CStr(Me.OptActivityNO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptActivityABO", CStr(Me.OptActivityABO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptActivityO", CStr(Me.OptActivityO.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptTermOET", CStr(Me.OptTermOET.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptTermABO", CStr(Me.OptTermABO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptTermDNO", CStr(Me.OptTermDNO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptTermDNCT", CStr(Me.OptTermDNCT.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptTermCTI", CStr(Me.OptTermCTI.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptTermABC", CStr(Me.OptTermABC.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptCurrencyDNCC", CStr(Me.OptCurrencyDNCC.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptCurrencyCCI", CStr(Me.OptCurrencyCCI.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptCurrencyABC", CStr(Me.OptCurrencyABC.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptExpenseNO", CStr(Me.OptExpenseNO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptExpenseABO", CStr(Me.OptExpenseABO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptExpenseO", CStr(Me.OptExpenseO.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptMCNC", CStr(Me.OptMCNC.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptMCABC", CStr(Me.OptMCABC.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptMCC", CStr(Me.OptMCC.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptMENC", CStr(Me.OptMENC.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptMEABC", CStr(Me.OptMEABC.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptMEC", CStr(Me.OptMEC.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptFSNO", CStr(Me.OptFSNO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptFSABO", CStr(Me.OptFSABO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptFSO", CStr(Me.OptFSO.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptEFSNO", CStr(Me.OptEFSNO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptEFSABO", CStr(Me.OptEFSABO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptEFSO", CStr(Me.OptEFSO.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptBudgetNO", CStr(Me.OptBudgetNO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptBudgetABO", CStr(Me.OptBudgetABO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptBudgetO", CStr(Me.OptBudgetO.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptProjctnNO", CStr(Me.OptProjctnNO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptProjctnABO", CStr(Me.OptProjctnABO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptProjctnO", CStr(Me.OptProjctnO.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptEmployeeNO", CStr(Me.OptEmployeeNO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptEmployeeABO", CStr(Me.OptEmployeeABO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptEmployeeO", CStr(Me.OptEmployeeO.Checked))

            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptSecurityNO", CStr(Me.OptSecurityNO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptSecurityABO", CStr(Me.OptSecurityABO.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "OptSecurityO", CStr(Me.OptSecurityO.Checked))

            ' The key name ChkDelete1 differs from the control name ChkDelete, so lookups must use
            ' the key as written here.
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "ChkDelete1", CStr(Me.ChkDelete.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "ChkDelete2", CStr(Me.ChkDelete2.Checked))
            gf_SaveRegSetting(mdlGMain.gs_BQKey, Me.Name, "Chkfollocation", CStr(Me.chkfollocation.Checked))

            'for Download Setting
            s = CStr(ChkMinutes.Checked)
            ' The download settings go under the FrmStartUp section rather than this form's name,
            ' so they share storage with that section. Appending an empty string makes an empty
            ' text box still write a string value.
            gf_SaveRegSetting(mdlGMain.gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY", s)
            gf_SaveRegSetting(mdlGMain.gs_BQKey, "FrmStartUp", "DOWNLOAD_DAILY_MIN", Me.txtnotifymin.Text & "")

            ' The navigator is activated before the datasets are released.
            frmNavigator.DefInstance.Activate()
            ' Each dataset is disposed and then set to Nothing. If any one of them is already
            ' Nothing, Dispose throws, and the rest of the list is skipped in favor of the Catch
            ' block.
            dsBudget.Dispose()
            dsBudget = Nothing
            dsEFsid.Dispose()
            dsEFsid = Nothing
            dsEFsd.Dispose()
            dsEFsd = Nothing
            dsClient.Dispose()
            dsClient = Nothing
            dsEmployee.Dispose()
            dsEmployee = Nothing
            dsProject.Dispose()
            dsProject = Nothing
            dsTimeEntry.Dispose()
            dsTimeEntry = Nothing
            dsExpenseLog.Dispose()
            dsExpenseLog = Nothing
            dsActivity.Dispose()
            dsActivity = Nothing
            dsExpense.Dispose()
            dsExpense = Nothing
            ' Unlike the datasets above, these two are disposed but keep their references.
            dsFsd.Dispose()
            dsFsid.Dispose()
        Catch ex As Exception
            ' Any failure while saving or disposing is handed to the shared exception handler, so
            ' it does not stop the form from closing.
            gp_ExceptionHandler(ex, True, "VelroVio eTools 2008")
        Finally
            ' Finally runs on both success and failure, so DefInstance is always cleared and the
            ' next use builds a new form. The navigator's status text is also reset on both paths.
            DefInstance = Nothing
            frmNavigator.DefInstance.StatusStrip1.Items.Item(0).Text = "eTools Navigation Screen"
        End Try

    End Sub
    ''' <summary>
    ''' Pointing the directory list at the new drive raises Dir1.Change, which in turn refreshes the
    ''' file list.
    ''' </summary>
    Private Sub Drive1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Drive1.SelectedIndexChanged
        ' On an error, control jumps to DriveErr. On success, execution also falls through to that
        ' label, with Err.Number still 0.
        On Error GoTo DriveErr
        Dir1.Path = Drive1.Drive
DriveErr:
        ' 68 is the runtime "Device unavailable" error, raised for example when an empty removable
        ' drive is chosen. It is the only error number that shows a message; any other number
        ' leaves the handler silently.
        If Err.Number = 68 Then
            MsgBox("Missing disk or Invaid media ", MsgBoxStyle.Critical, "eUpdate Warning ...")
        End If
    End Sub

    Private Sub Dir1_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Dir1.Change
        ' Keeps the file list in step with the directory list. Setting File1.Path raises
        ' File1.PathChange.
        File1.Path = Dir1.Path
    End Sub


    Private Sub File1_PathChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles File1.PathChange
        ' A Short index limits the loop to 32767 items. CShort of Count minus one overflows when
        ' the list holds more entries, and that overflow is caught below.
        Dim i As Short
        Try
            ' An empty list gives an upper bound of -1, so the loop body does not run.
            For i = 0 To CShort((File1.Items.Count) - 1)
                ' Tests the fifth character from the end of each file name. For "ab1.txt", Right
                ' gives "1.txt" and Left takes "1", which is numeric. A name shorter than five
                ' characters is tested on its first character, because Right returns the whole
                ' string.
                If IsNumeric(VB.Left(VB.Right(File1.Items.Item(i), 5), 1)) Then
                End If
            Next i
        Catch ex As Exception
            ' The second argument is False for a full version and True for any demo value. IIf
            ' evaluates both branches and returns an Object, which is converted for the call.
            gp_ExceptionHandler(ex, IIf(gi_DemoVersion = Demo.IsNO_Demo, False, True))
        End Try
    End Sub

End Class
