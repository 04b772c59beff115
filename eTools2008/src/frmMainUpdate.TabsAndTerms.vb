' Keeps the form's export tabs and their controls in step. On a tab change, the newly picked tab
' sets View and Send from its "all records" check box and its stored query string, and gets focus
' on that box. The tab being left rebuilds its query through fp_BuildSQLString only if its dirty
' flag is raised, and then clears the flag. The terms combos, the terms check box, the vendor box
' and the employee/vendor options raise those flags as the user edits, so a rebuild waits until
' the user moves to another tab. The two terms combos share Enter, layout and key handlers, and
' the range option is set from whether both ends are filled.
Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Runs two passes: first the newly selected tab sets the buttons, then the tab being left
    ''' rebuilds its query if dirty. For each tab, a checked box disables View and Send. An
    ''' unchecked box enables them only when that tab's sSQL string is non-empty, and otherwise
    ''' leaves them as they were.
    ''' </summary>
    Private Sub UltraTabControl1_SelectedTabChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged
        Try
            ' Static keeps tabOld across calls, and its initializer runs only on the first call,
            ' taking the event's previous tab. Later calls see the value stored at the end of the
            ' prior call. Example: moving from Client List to Terms and then to Project List
            ' rebuilds Client List on the first change and Terms on the second.
            Static tabOld As Object = e.PreviousSelectedTab
            ' If a first call has no previous tab, the current tab stands in, so the second pass
            ' rebuilds that tab if it is dirty.
            If tabOld Is Nothing Then tabOld = UltraTabControl1.SelectedTab

            Select Case UltraTabControl1.SelectedTab.Key

                Case Is = "Client List"

                    If ChkClient.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If Not sSQLCl = "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If

                    End If
                    ChkClient.Focus()
                    ' Every case also makes the first group of the navigator's explorer bar
                    ' active.
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True

                Case Is = "Employee/Vendor"

                    If ChkEmpVen.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If Not sSQLEV = "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If

                        ' Unlike Client List, this tab focuses its box only when the box is
                        ' unchecked. Expense Codes, Project Control and Terms do the same.
                        ChkEmpVen.Focus()
                    End If
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True

                Case Is = "Activity Codes"

                    If ChkActivity.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If Not sSQLAc = "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If

                    End If
                    ChkActivity.Focus()
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True

                Case Is = "Expense Codes"

                    If ChkExpense.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If Not sSQLEx = "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If

                        ChkExpense.Focus()
                    End If

                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True

                Case Is = "Project List"

                    If ChkProject.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If Not sSQLPr = "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If

                    End If
                    ChkProject.Focus()
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True

                Case Is = "Project Control"

                    If ChkProjCnt.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If Not sSQLPC = "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If

                        ChkProjCnt.Focus()
                    End If
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True

                Case Is = "Terms"

                    If chkTerms.CheckState = CheckState.Checked Then
                        cmdView.Enabled = False
                        cmdSend.Enabled = False
                    Else
                        If Not sSQLTR = "" Then
                            cmdView.Enabled = True
                            cmdSend.Enabled = True
                        End If

                        chkTerms.Focus()
                    End If
                    frmNavigator.DefInstance.UltraExplorerBar1.Groups(0).Active = True


            End Select

            ' tabOld is an Object, so .key is resolved at run time. A key with no case here
            ' rebuilds nothing.
            Select Case tabOld.key

                Case Is = "Employee/Vendor"


                    If isDirtyEmpVen Then
                        ' The wait cursor covers the rebuild. The flag is cleared only after
                        ' fp_BuildSQLString returns, so an exception there leaves the flag set,
                        ' skips the tabOld update and goes to the handler below.
                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        fp_BuildSQLString("EmpVen")
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        isDirtyEmpVen = False

                    End If

                Case Is = "Client List"

                    If isDirtyClient Then
                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        fp_BuildSQLString("CLIENT")
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        isDirtyClient = False
                    End If

                Case Is = "Project List"

                    If isDirtyProject Then
                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        fp_BuildSQLString("PROJ")
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        isDirtyProject = False

                    End If

                Case Is = "Activity Codes"

                    If isDirtyActivity Then
                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        fp_BuildSQLString("ACTIVITY")
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        isDirtyActivity = False

                    End If

                Case Is = "Expense Codes"

                    If isDirtyExpense Then
                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        fp_BuildSQLString("EXP")
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        isDirtyExpense = False

                    End If

                Case Is = "Project Control"

                    If isDirtyProjctn Then
                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        fp_BuildSQLString("Projctn")
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        isDirtyProjctn = False

                    End If

                Case Is = "Terms"

                    If isDirtyTerms Then
                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        fp_BuildSQLString("Terms")
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        isDirtyTerms = False

                    End If


            End Select
            ' Storing the new tab makes it the old tab for the next change.
            tabOld = UltraTabControl1.SelectedTab
        Catch ex As Exception
            ' Errors go to the shared handler with False as the second argument, while the combo
            ' handlers below pass True.
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try
    End Sub

    ''' <summary>
    ''' When focus enters the tab control, it moves on to the current tab's check box, the same box
    ''' the tab-change handler focuses.
    ''' </summary>
    Private Sub UltraTabControl1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltraTabControl1.Enter
        Try

            Select Case UltraTabControl1.SelectedTab.Key

                Case Is = "Client List"


                    ChkClient.Focus()

                Case Is = "Project List"

                    ChkProject.Focus()


                Case Is = "Activity Codes"

                    ChkActivity.Focus()

                Case Is = "Expense Codes"

                    ChkExpense.Focus()

                Case Is = "Employee/Vendor"

                    ChkEmpVen.Focus()

                Case Is = "Project Control"

                    ChkProjCnt.Focus()

                Case Is = "Terms"

                    chkTerms.Focus()

            End Select


        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
        End Try
    End Sub

    Private Sub cmbTerms1_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTerms1.AfterCloseUp
        Try

            ' Either end blank means all terms, and both ends filled means the From range.
            ' Example: picking Terms1 with Terms2 blank selects All, until Leave copies Terms1
            ' into Terms2.
            If cmbTerms1.Text.Trim.Length = 0 Or cmbTerms2.Text.Trim.Length = 0 Then
                OptAllTerms.Checked = True
            End If


            If cmbTerms1.Text.Trim.Length <> 0 And cmbTerms2.Text.Trim.Length <> 0 Then

                OptFromTerms.Checked = True

            End If


            ' Only a non-blank first end marks the terms query for rebuild; clearing it does not.
            If cmbTerms1.Text.Trim.Length <> 0 Then
                isDirtyTerms = True
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")


        End Try
    End Sub


    Private Sub cmbTerms1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTerms1.Enter, cmbTerms2.Enter
        ' Shared by both combos. sender is late-bound, so the control must expose Textbox and
        ' Text. This selects as many characters as the text holds, counted from the current
        ' selection start.
        sender.Textbox.SelectionLength = Len(sender.Text)

    End Sub

    Private Sub cmbTerms1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbTerms1.InitializeLayout, cmbTerms2.InitializeLayout

        ' Shared by both combos and runs when each drop-down grid sets up its layout.
        Call gp_SetColorScheme(sender, False, False, True, True, 10)


        With e.Layout.Bands(0)
            ' The bound data must provide columns keyed TermID and GraceDays. TermID stays bound
            ' but is hidden from the list.
            .Columns("TermID").Hidden = True
            .Columns("GraceDays").Header.Caption = "Grace Days"

        End With

        Call fp_SetGridlayout(e)


    End Sub

    Private Sub cmbTerms1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTerms1.KeyUp, cmbTerms2.KeyUp
        Try

            ' Any exception from the shared key handler is swallowed without being reported.
            Call gp_ddkeyup(e, sender)

        Catch ex As Exception

        End Try
    End Sub


    Private Sub cmbTerms1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTerms1.Leave

        ' Single quotes are stripped from the text before it is kept.
        sender.Text = sender.Text.Replace("'", "")

        ' A filled first end with a blank second end becomes a one-term range: Terms1 "X" copies
        ' "X" into Terms2 and selects the From option. The dirty flag is not set here.
        If sender.Text.Trim <> "" And cmbTerms2.Text.Trim = "" Then
            cmbTerms2.Text = sender.Text.Trim
            OptFromTerms.Checked = True

        End If

    End Sub

    Private Sub cmbTerms2_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTerms2.AfterCloseUp
        Try

            ' This first assignment is overridden by the If below. The outcome matches
            ' cmbTerms1_AfterCloseUp: All when either end is blank, From when both are filled.
            OptFromTerms.Checked = True
            If cmbTerms1.Text.Trim.Length = 0 Or cmbTerms2.Text.Trim.Length = 0 Then
                OptAllTerms.Checked = True
            Else
                OptFromTerms.Checked = True
            End If

            ' Mirrors Terms1: only a non-blank second end raises the dirty flag.
            If cmbTerms2.Text.Trim.Length <> 0 Then
                isDirtyTerms = True
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, "BillQuick eTools 2008")


        End Try
    End Sub


    Private Sub cmbTerms2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTerms2.Leave

        ' Only the quotes are stripped here; unlike Terms1, nothing is copied to the other end.
        sender.Text = sender.Text.Replace("'", "")


    End Sub

    Private Sub chkTerms_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTerms.CheckedChanged

        ' Checked means all terms, so View and the range group are disabled. Send is left as it
        ' is, and the tab-change handler disables it the next time this tab is selected. Both
        ' branches set the same label text.
        If chkTerms.CheckState = CheckState.Checked Then
            cmdView.Enabled = False
            gbTerms.Enabled = False
            lblTerms.Text = " Selected Records ="
        Else
            cmdView.Enabled = True
            gbTerms.Enabled = True
            lblTerms.Text = " Selected Records ="

        End If


        ' Any toggle marks terms dirty, so leaving the tab rebuilds its query.
        isDirtyTerms = True

    End Sub

    Private Sub chkVendor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVendor.Click


        ' In employee mode the enabled state follows ChkEmpVen, not chkVendor. Only Frev4, the
        ' employee filter and the multi-employee text are toggled.
        If OptEmpGrp.Checked Then
            If ChkEmpVen.CheckState = CheckState.Checked Then
                Frev4.Enabled = False
                FrEmpFil.Enabled = False
                txtCurMulEmp.Enabled = False
            Else
                Frev4.Enabled = True
                FrEmpFil.Enabled = True
                txtCurMulEmp.Enabled = True
            End If
        Else
            ' In vendor mode, a checked box disables every filter group, View, security and the
            ' multi-employee text. Unchecking restores them, but the label text is left as set.
            ' ChkEmpVen, hidden here, follows the box, because the query and the senders read it.
            ChkEmpVen.CheckState = chkVendor.CheckState
            If chkVendor.CheckState = CheckState.Checked Then
                FrEmpFil.Enabled = False
                Frev1.Enabled = False
                Frev2.Enabled = False
                Frev3.Enabled = False
                LblActivity.Text = "Selected Records ="
                cmdView.Enabled = False
                ChkSecurity.Enabled = False
                txtCurMulEmp.Enabled = False
            Else
                FrEmpFil.Enabled = True
                Frev1.Enabled = True
                Frev2.Enabled = True
                Frev3.Enabled = True
                cmdView.Enabled = True
                ChkSecurity.Enabled = True
                txtCurMulEmp.Enabled = True
            End If

        End If


        ' Either mode marks the employee/vendor query dirty.
        isDirtyEmpVen = True

    End Sub

    Private Sub OptVenGrp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptVenGrp.CheckedChanged
        ' CheckedChanged also fires when the option turns off, so only the newly checked option
        ' swaps which box shows. Vendor mode shows chkVendor and hides ChkEmpVen.
        If OptVenGrp.Checked = True Then

            ChkEmpVen.Visible = False
            chkVendor.Visible = True

        End If



    End Sub

    Private Sub OptEmpGrp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptEmpGrp.CheckedChanged
        ' Employee mode shows ChkEmpVen and hides chkVendor, the reverse of OptVenGrp.
        If OptEmpGrp.Checked = True Then

            chkVendor.Visible = False
            ChkEmpVen.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' Handles Paint with an empty body, so the page draws only its default appearance.
    ''' </summary>
    Private Sub UltraTabPageControl1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles UltraTabPageControl1.Paint

    End Sub

End Class
