' Sets the look and behavior of Infragistics grids and drop-down combos for use across forms.
' gp_SetColorScheme styles a grid passed as a plain Object: flat drawing with no row borders,
' Verdana 8 text, gradient headers, white rows, highlight colors for selected rows, optional row
' selectors and an optional read-only mode. fp_SetGridlayout applies a smaller read-only preset
' from a layout event. gp_ddkeyup handles key-up on an UltraCombo, picking the first row when text
' has no selection and opening or closing the list. The routines share no state, but property
' settings are simply overwritten, so whichever grid routine runs last decides shared properties
' such as HeaderClickAction and RowSelectors.
Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Microsoft.VisualBasic.Compatibility

Partial Module mdlGproc


    ''' <summary>
    ''' Because ctrl is Object and Option Strict is Off, every member access here is resolved at run
    ''' time, so passing a control without FlatMode, DrawFilter or DisplayLayout fails only when the
    ''' call runs.
    ''' </summary>
    Public Sub gp_SetColorScheme(ByVal ctrl As Object, Optional ByVal AutoFitColumns As Boolean = False, Optional ByVal DoResize As Boolean = False, Optional ByVal ShowRowSelector As Boolean = True, Optional ByVal isEditable As Boolean = True, Optional ByVal CellHighlight As Short = 10)

        ctrl.FlatMode = True
        ctrl.DrawFilter = New NoRowBorders_DrawFilter
        ctrl.SupportThemes = True
        With ctrl.DisplayLayout
            .Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.None
            .Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.None
            ' In read-only mode, cells cannot be selected, added, deleted or edited, and any click
            ' selects the whole row. In editable mode, these overrides keep whatever values they
            ' already had.
            If isEditable = False Then
                .Override.SelectTypeCell = SelectType.None
                .Override.SelectTypeRow = SelectType.Single
                .Override.SelectTypeCol = SelectType.None
                .Override.AllowAddNew = AllowAddNew.No
                .Override.AllowDelete = DefaultableBoolean.False
                .Override.AllowUpdate = DefaultableBoolean.False
                .Override.CellClickAction = CellClickAction.RowSelect
            End If

            .Appearance.BackColor = SystemColors.ControlLightLight
            .Appearance.FontData.Name = "Verdana"
            .Appearance.FontData.SizeInPoints = 8
            .Override.MinRowHeight = 16
            .Override.DefaultRowHeight = 18

            ' Only columns already in band 0 get the header alpha. Child bands and columns added
            ' after this call keep their default, so the call belongs after the data is bound.
            For Each objColumn As UltraWinGrid.UltraGridColumn In .Bands(0).Columns
                objColumn.Header.Appearance.ThemedElementAlpha = CType(3, Alpha)
            Next

            With .Override.HeaderAppearance
                .BackColor = SystemColors.ControlLightLight
                .BackColor2 = Color.FromArgb(&HFFD4D6BA)
                .BackGradientStyle = GradientStyle.Vertical
            End With
            .Override.HeaderClickAction = HeaderClickAction.SortMulti


            .Override.CellAppearance.BorderColor = Color.Gainsboro
            ' The pale yellow background and larger font appear only while a cell is in edit mode,
            ' which read-only grids never enter.
            If isEditable = True Then
                .Override.EditCellAppearance.BackColor = Color.FromArgb(255, 255, 192)
                .Override.EditCellAppearance.FontData.SizeInPoints = 10
            End If

            With .Override.RowAlternateAppearance
                .BackColor = Color.White
                .BackColor2 = Color.AliceBlue
                .BackGradientStyle = GradientStyle.None
                .BackHatchStyle = CType(29, BackHatchStyle)
                .BackGradientAlignment = CType(4, GradientAlignment)
                .BorderColor = Color.Transparent
            End With
            With .Override.RowAppearance
                .BackColor = Color.White
            End With
            .Override.RowAlternateAppearance.BackGradientStyle = GradientStyle.None
            .Override.RowAppearance.BorderColor = Color.Gainsboro

            ' The row selector gradient is set only when selectors are shown. Hiding them leaves
            ' any earlier selector appearance untouched.
            If ShowRowSelector = True Then
                .Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
                With .Override.RowSelectorAppearance
                    .BackColor = Color.WhiteSmoke
                    .BackColor2 = Color.FromArgb(&HFFD4D6BA)
                    .BackGradientStyle = GradientStyle.Horizontal
                End With
            Else
                .Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
            End If

            With .Override.SelectedRowAppearance
                .BackColor = SystemColors.Highlight
                .ForeColor = SystemColors.HighlightText
                .BorderColor = Color.Black
                .BackHatchStyle = BackHatchStyle.None
            End With

            ' This can only switch auto-fit on. Passing False leaves any earlier AutoFitStyle in
            ' place.
            If AutoFitColumns = True Then .AutoFitStyle = AutoFitStyle.ResizeAllColumns

        End With

    End Sub


    ''' <summary>
    ''' Meant for an InitializeLayout handler. Run after gp_SetColorScheme, it replaces multi-column
    ''' sorting with single-column sorting and hides row selectors.
    ''' </summary>
    Public Sub fp_SetGridlayout(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)
        'sets common grid layout
        With e.Layout.Override
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .HeaderAppearance.FontData.Bold = DefaultableBoolean.True
            .HeaderClickAction = HeaderClickAction.SortSingle
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False
        End With
    End Sub

    ''' <summary>
    ''' Key-up handler for an UltraCombo that keeps typed text tied to a real row and drives the
    ''' drop-down.
    ''' </summary>
    Public Sub gp_ddkeyup(ByRef e As System.Windows.Forms.KeyEventArgs, ByRef ddControlName As UltraWinGrid.UltraCombo)
        On Error GoTo err_keydown
        If e.KeyCode = 18 Or e.KeyCode = 16 Or e.KeyCode = 20 Or e.KeyCode = 17 Then Exit Sub 'alt, shift, capslock and ctrl are ignored
        ' Example: typing "ab" with no row selected in a filled list selects row 0 and replaces
        ' "ab" with row 0's first cell text. Appending "" turns a Nothing cell text into an empty
        ' string.
        If ddControlName.Text.Trim <> "" And ddControlName.Rows.Count > 0 Then
            If ddControlName.SelectedRow Is Nothing Then 'there is no current row but has text
                e.Handled = True 'so that the text will not be clear
                ddControlName.Rows(0).Selected = True
                ddControlName.Text = ddControlName.Rows(0).Cells(0).Text & ""
            End If
        End If
        ' Enter, Escape and Tab only close an open list. Any other key opens a closed list, and
        ' DoEvents lets it paint before returning, so no key reaches the final Exit Sub.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = System.Windows.Forms.Keys.Escape Or e.KeyCode = System.Windows.Forms.Keys.Tab Then
            If ddControlName.IsDroppedDown Then ddControlName.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.CloseDropdown)
            Exit Sub
        Else
            If ddControlName.IsDroppedDown = False Then
                ddControlName.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.Dropdown)
                System.Windows.Forms.Application.DoEvents()
            End If
            Exit Sub
        End If
        Exit Sub
' Any run-time error in the handler ends in a critical message box and a beep instead of being
' raised to the caller.
err_keydown:
        Resume UnknowError
UnknowError:
        MsgBox(Err.Description, vbCritical + vbOKOnly, "Error 23233: Unknown Error Found")
        Beep()
    End Sub

End Module
