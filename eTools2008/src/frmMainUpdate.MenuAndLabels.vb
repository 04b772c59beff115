' Supports the main update form in three ways: a toolbar menu, four currency-multiplier text boxes
' and the form's captions. The menu's "ID" or "Name" command marks a sort column in whichever
' dropdown grid holds focus. The text boxes share handlers that run in focus order: Enter selects
' the text, KeyPress filters keystrokes, Leave hands the box to chk_currency_data, and Validating
' rolls back values that are non-numeric or above CurrencyMaxValue. The captions come from element
' 0 of the global custom-label arrays, and abbreviated captions depend on which of OptEmployee and
' OptVendor is checked at that moment.
Imports System.data.SqlClient

Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the "ID" and "Name" menu tools by setting an ascending sort indicator on one column
    ''' of a combo grid's first band; any other tool key, or a focused control whose parent matches
    ''' no case, changes nothing.
    ''' </summary>
    Private Sub MnuOther_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MnuOther.ToolClick
        Select Case e.Tool.Key
            Case "ID"
                ' The parent of the focused control is the one compared with the combo names, so
                ' the command acts on the combo whose inner child has focus.
                Select Case Me.ActiveControl.Parent.Name
                    ' "ID" always targets column 0 in every listed combo.
                    Case "cmbemployee1" : Me.cmbemployee1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbemployee2" : Me.cmbemployee2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbemployeeGrp1" : Me.cmbemployeeGrp1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbemployeeGrp2" : Me.cmbemployeeGrp2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbclient1" : Me.cmbclient1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbclient2" : Me.cmbclient2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbproject1" : Me.cmbproject1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbproject2" : Me.cmbproject2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbcid1" : Me.cmbcid1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbcid2" : Me.cmbcid2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbeid1" : Me.cmbeid1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbeid2" : Me.cmbeid2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbActivity1" : Me.cmbActivity1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbActivity2" : Me.cmbActivity2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbActivityGrp1" : Me.cmbActivityGrp1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbActivityGrp2" : Me.cmbActivityGrp2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbexpense1" : Me.cmbexpense1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbexpense2" : Me.cmbexpense2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbexpenseGrp1" : Me.cmbexpenseGrp1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbexpenseGrp2" : Me.cmbexpenseGrp2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbProjctn1" : Me.cmbProjctn1.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbProjctn2" : Me.cmbProjctn2.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                End Select
            ' The "Name" branch lists no case for cmbProjctn1 or cmbProjctn2, so choosing "Name"
            ' while those have focus changes nothing.
            Case "Name"
                Select Case Me.ActiveControl.Parent.Name
                    ' The employee combos use column 2 for the name, while every other combo below
                    ' uses column 1; these indices must follow any change to the grids' column
                    ' layout.
                    Case "cmbemployee1" : Me.cmbemployee1.DisplayLayout.Bands(0).Columns(2).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbemployee2" : Me.cmbemployee2.DisplayLayout.Bands(0).Columns(2).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbemployeeGrp1" : Me.cmbemployeeGrp1.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbemployeeGrp2" : Me.cmbemployeeGrp2.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbclient1" : Me.cmbclient1.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbclient2" : Me.cmbclient2.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbproject1" : Me.cmbproject1.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbproject2" : Me.cmbproject2.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbcid1" : Me.cmbcid1.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbcid2" : Me.cmbcid2.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbeid1" : Me.cmbeid1.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbeid2" : Me.cmbeid2.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbActivity1" : Me.cmbActivity1.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbActivity2" : Me.cmbActivity2.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbActivityGrp1" : Me.cmbActivityGrp1.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbActivityGrp2" : Me.cmbActivityGrp2.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbexpense1" : Me.cmbexpense1.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbexpense2" : Me.cmbexpense2.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbexpenseGrp1" : Me.cmbexpenseGrp1.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbexpenseGrp2" : Me.cmbexpenseGrp2.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Sets the selection length to the full text length, so when the selection starts at position
    ''' 0 the whole value is highlighted and the first keystroke replaces it; an empty box gives a
    ''' length of 0.
    ''' </summary>
    Private Sub txtCurMulEmp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurMulEmp.Enter, txtCurMulAct.Enter, txtCurMulExp.Enter, txtCurMulProj.Enter
        Dim textbox As System.Windows.Forms.TextBox
        textbox = sender
        textbox.SelectionLength = Len(textbox.Text)

    End Sub


    Private Sub txtCurMulEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCurMulEmp.KeyPress, txtCurMulAct.KeyPress, txtCurMulExp.KeyPress, txtCurMulProj.KeyPress
        ' Only digits and "." pass, so several dots such as "1.2.3" can still be typed; such
        ' values are caught later in Validating.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Then
            e.Handled = False
        Else
            e.Handled = True
        End If
        ' This check comes after the digit test so that it can override the rejection above;
        ' Backspace arrives as character code 8, which equals Keys.Back.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Back Then
            e.Handled = False
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Leave fires before Validating, so chk_currency_data sees the typed text before any rollback
    ''' below.
    ''' </summary>
    Private Sub txtCurMulEmp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurMulEmp.Leave, txtCurMulAct.Leave, txtCurMulExp.Leave, txtCurMulProj.Leave
        Dim textbox As System.Windows.Forms.TextBox
        textbox = sender
        chk_currency_data(textbox)

    End Sub

    ''' <summary>
    ''' Rolls back bad entries instead of blocking: e.Cancel is set to False on both failure paths,
    ''' so focus still moves on, and Undo reverts the box's last edit.
    ''' </summary>
    Private Sub txtCurMulEmp_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCurMulEmp.Validating, txtCurMulAct.Validating, txtCurMulExp.Validating, txtCurMulProj.Validating
        Dim textbox As Windows.Forms.TextBox
        textbox = sender
        Try
            If IsDBNull(textbox.Text) Then : Exit Sub : End If
            ' A blank box is accepted without conversion.
            If textbox.Text = String.Empty Then : Exit Sub : End If
            ' CDbl parses with the current culture; for example, with CurrencyMaxValue at 100,
            ' typing "250" is undone while "99.5" is kept.
            If CDbl(textbox.Text) > CurrencyMaxValue Then
                textbox.Undo()
                e.Cancel = False
            End If
        Catch
            ' Reached when CDbl cannot convert the text, for example "1.2.3" or ".", and reverts
            ' it the same way as an over-limit value.
            textbox.Undo()
            e.Cancel = False
        End Try
    End Sub

    ''' <summary>
    ''' Writes the custom labels into the tab captions, check boxes, option buttons and field
    ''' labels, always reading element 0 of each label array.
    ''' </summary>
    Private Sub fp_CustomLabelsOnMainUpdateLoad()
        '----------------------------------------------------------------------------------------------------'
        ' PURPOSE: Custom Labels for 7 Sections
        '----------------------------------------------------------------------------------------------------'

        UltraTabPageControl1.Text = "   " + gs_Employee_CusLabels(0) + "/" + gs_Vendor_CusLabels(0) + "   "
        ' The captions are padded with spaces; the employee/vendor, client, activity and expense
        ' sections use pages 1, 3, 6 and 2, while pages 4 and 5 both use the project label, with
        ' page 5 adding " Control".
        UltraTabPageControl3.Text = "    " + gs_Client_CusLabels(0) + "    "
        UltraTabPageControl6.Text = "   " + gs_ActivityCode_CusLabels(0) + "   "
        UltraTabPageControl2.Text = "   " + gs_ExpenseCode_CusLabels(0) + "   "
        UltraTabPageControl4.Text = "    " + gs_Project_CusLabels(0) + "    "
        UltraTabPageControl5.Text = "   " + gs_Project_CusLabels(0) + " Control   "

        ' Replace is case-sensitive and only alters text that already contains the word
        ' "Employee"; the same holds for the later Replace calls on the client, activity, expense
        ' and project controls.
        ChkEmpVen.Text = ChkEmpVen.Text.Replace("Employee", gs_Employee_CusLabels(0))
        OptEmployee.Text = gs_Employee_CusLabels(0)
        OptVendor.Text = gs_Vendor_CusLabels(0)

        ' Abbreviates to the first three characters when the label has three or more, for example
        ' "Vendor" gives "Ven Grp", while a two-letter label such as "HR" is kept whole as "HR
        ' Grp".
        If gs_Employee_CusLabels(0).Length > 2 Then
            OptEmpGrp.Text = gs_Employee_CusLabels(0).Substring(0, 3) & " Grp"
        Else
            OptEmpGrp.Text = gs_Employee_CusLabels(0) & " Grp"
        End If

        If gs_Vendor_CusLabels(0).Length > 2 Then
            OptVenGrp.Text = gs_Vendor_CusLabels(0).Substring(0, 3) & " Grp"
        Else
            OptVenGrp.Text = gs_Vendor_CusLabels(0) & " Grp"
        End If

        ' The ID, Since and Grp labels follow whichever option is checked when this runs; if
        ' neither is checked, they keep their existing text, and a later change of option does not
        ' update them here.
        If OptVendor.Checked = True Then

            If gs_Vendor_CusLabels(0).Length > 2 Then

                Label30.Text = gs_Vendor_CusLabels(0).Substring(0, 3) & " ID"
                Label26.Text = gs_Vendor_CusLabels(0).Substring(0, 3) & " Since"
                Label35.Text = gs_Vendor_CusLabels(0).Substring(0, 3) & " Grp"
            Else
                Label30.Text = gs_Vendor_CusLabels(0) & " ID"
                Label26.Text = gs_Vendor_CusLabels(0) & " Since"
                Label35.Text = gs_Vendor_CusLabels(0) & " Grp"
            End If

        ElseIf OptEmployee.Checked = True Then

            If gs_Employee_CusLabels(0).Length > 2 Then

                Label30.Text = gs_Employee_CusLabels(0).Substring(0, 3) & " ID"
                Label26.Text = gs_Employee_CusLabels(0).Substring(0, 3) & " Since"
                Label35.Text = gs_Employee_CusLabels(0).Substring(0, 3) & " Grp"
            Else
                Label30.Text = gs_Employee_CusLabels(0) & " ID"
                Label26.Text = gs_Employee_CusLabels(0) & " Since"
                Label35.Text = gs_Employee_CusLabels(0) & " Grp"

            End If
        End If


        ' The client section is never abbreviated: Label7 and Label6 take the full client label
        ' followed by " ID" and " Since".
        ChkClient.Text = ChkClient.Text.Replace("Client", gs_Client_CusLabels(0))
        ChkClientAddress.Text = ChkClientAddress.Text.Replace("Client", gs_Client_CusLabels(0))
        ChkClientContact.Text = ChkClientContact.Text.Replace("Client", gs_Client_CusLabels(0))
        Label7.Text = gs_Client_CusLabels(0) + " ID"
        Label6.Text = gs_Client_CusLabels(0) + " Since"

        ChkActivity.Text = ChkActivity.Text.Replace("Activity", gs_ActivityCode_CusLabels(0))
        optActiivty.Text = gs_ActivityCode_CusLabels(0)
        ' The group options for activity and expense append " Groups" in full, unlike the
        ' three-letter " Grp" abbreviations used on the labels below.
        optActiivtyGrp.Text = gs_ActivityCode_CusLabels(0) + " Groups"



        If gs_ActivityCode_CusLabels(0).Length > 2 Then
            Label32.Text = gs_ActivityCode_CusLabels(0).Substring(0, 3) & " ID"
            Label33.Text = gs_ActivityCode_CusLabels(0).Substring(0, 3) & " Grp"
        Else
            Label32.Text = gs_ActivityCode_CusLabels(0) & " ID"
            Label33.Text = gs_ActivityCode_CusLabels(0) & " Grp"
        End If
        ChkExpense.Text = ChkExpense.Text.Replace("Expense", gs_ExpenseCode_CusLabels(0))
        optExpense.Text = gs_ExpenseCode_CusLabels(0)
        optExpenseGrp.Text = gs_ExpenseCode_CusLabels(0) + " Groups"

        If gs_ExpenseCode_CusLabels(0).Length > 2 Then
            Label38.Text = gs_ExpenseCode_CusLabels(0).Substring(0, 3) & " ID"
            Label36.Text = gs_ExpenseCode_CusLabels(0).Substring(0, 3) & " Grp"
        Else
            Label38.Text = gs_ExpenseCode_CusLabels(0) & " ID"
            Label36.Text = gs_ExpenseCode_CusLabels(0) & " Grp"
        End If
        Me.ChkProject.Text = ChkProject.Text.Replace("Project", gs_Project_CusLabels(0))

        ' Label11, Label13 and Label14 take the project, client and employee labels unchanged, and
        ' ChkBPR takes the budget label as its whole caption.
        Label11.Text = gs_Project_CusLabels(0)
        Label13.Text = gs_Client_CusLabels(0)
        Label14.Text = gs_Employee_CusLabels(0)
        Me.ChkBPR.Text = gs_Budget_Cuslabels(0)

        ChkProjCnt.Text = ChkProjCnt.Text.Replace("Project", gs_Project_CusLabels(0))
        FrPc1.Text = FrPc1.Text.Replace("Project", gs_Project_CusLabels(0))
        Label31.Text = gs_Project_CusLabels(0) & " ID"
        ' In the project-control section, the employee check box gets "(s)" appended, while the
        ' activity and expense boxes take their labels as they stand.
        ChkPCEmp.Text = gs_Employee_CusLabels(0) & "(s)"
        ChkPCAct.Text = gs_ActivityCode_CusLabels(0)
        ChkPCExp.Text = gs_ExpenseCode_CusLabels(0)
    End Sub

End Class
