' Stand-in for Infragistics.Win.UltraWinGrid.UltraCombo: a drop-down bound to a DataTable, built on
' WinForms controls. The edit box (Textbox) is a child control of the combo; the list drops down
' as a control laid on the form, so the edit box keeps the focus. Each combo reads the table
' through its own DataView, so combos sharing a table keep their own selected row and sort order.
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinGrid

    Public Class UltraCombo
        Inherits Control
        Implements ISupportInitialize

        Public Event InitializeLayout As InitializeLayoutEventHandler
        Public Event AfterCloseUp As EventHandler

        Private WithEvents mTextbox As New System.Windows.Forms.TextBox
        Private ReadOnly mButton As New DropButton(Me)
        Private mList As DropList
        Private mDataSource As Object
        Private mView As DataView
        Private mSelected As DataRow
        Private mDisplayMember As String = ""
        Private mSetting As Boolean
        Private mTyping As Boolean

        Public Sub New()
            SetStyle(ControlStyles.Selectable, False)
            mTextbox.Dock = DockStyle.Fill
            mButton.Dock = DockStyle.Right
            mButton.Width = 17
            Controls.Add(mTextbox)
            Controls.Add(mButton)
        End Sub

        Public ReadOnly Property Textbox As System.Windows.Forms.TextBox
            Get
                Return mTextbox
            End Get
        End Property

        Public ReadOnly Property DisplayLayout As New UltraGridLayout
        ''' <summary>
        ''' Appearance, DisplayStyle, UseFlatMode, FlatMode and SupportThemes are stored but never
        ''' read, so they change nothing on screen; in Infragistics they govern how the combo is
        ''' drawn.
        ''' </summary>
        Public Property Appearance As New Infragistics.Win.Appearance
        ''' <summary>
        ''' The filter is consulted only for the border phase of the list's rows, unlike
        ''' Infragistics, which offers it every element and phase it asks for through
        ''' GetPhasesToFilter.
        ''' </summary>
        Public Property DrawFilter As IUIElementDrawFilter
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Property UseFlatMode As DefaultableBoolean
        Public Property FlatMode As Boolean
        Public Property SupportThemes As Boolean
        ''' <summary>
        ''' ValueMember is stored but never read, and this stub has no Value property; in
        ''' Infragistics it names the column whose cell becomes the combo's Value.
        ''' </summary>
        Public Property ValueMember As String

        Public Property CharacterCasing As CharacterCasing
            Get
                Return mTextbox.CharacterCasing
            End Get
            Set(ByVal value As CharacterCasing)
                mTextbox.CharacterCasing = value
            End Set
        End Property

        ' A new table gets a new layout (one column per table column) and InitializeLayout;
        ' Nothing unbinds the list.
        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(ByVal value As Object)
                CloseList()
                mDataSource = value
                If value Is Nothing Then mView = Nothing : Exit Property
                mView = New DataView(CType(value, DataTable))
                Dim band As New UltraGridBand
                For Each col As DataColumn In mView.Table.Columns
                    band.Columns.Add(New UltraGridColumn(Me, col.ColumnName))
                Next
                DisplayLayout.Bands.Clear()
                DisplayLayout.Bands.Add(band)
                SyncRow()
                RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
            End Set
        End Property

        ' The column whose value is the text of a row: the first column where none is set.
        Public Property DisplayMember As String
            Get
                If mDisplayMember = "" AndAlso mView IsNot Nothing AndAlso mView.Table.Columns.Count > 0 Then
                    Return mView.Table.Columns(0).ColumnName
                End If
                Return mDisplayMember
            End Get
            Set(ByVal value As String)
                mDisplayMember = value
                SyncRow()
            End Set
        End Property

        ' Setting the text selects the row showing that text, if any.
        Public Overrides Property Text As String
            Get
                Return mTextbox.Text
            End Get
            Set(ByVal value As String)
                mSetting = True
                mTextbox.Text = value
                mSetting = False
                SyncRow()
            End Set
        End Property

        Public ReadOnly Property Rows As UltraGridRowsCollection
            Get
                Return New UltraGridRowsCollection(Me, mView)
            End Get
        End Property

        Public ReadOnly Property SelectedRow As UltraGridRow
            Get
                If mSelected Is Nothing Then Return Nothing
                Return New UltraGridRow(Me, mSelected)
            End Get
        End Property

        Friend Property SelectedDataRow As DataRow
            Get
                Return mSelected
            End Get
            Set(ByVal value As DataRow)
                mSelected = value
                If IsDroppedDown Then mList.ShowSelected()
            End Set
        End Property

        Friend ReadOnly Property View As DataView
            Get
                Return mView
            End Get
        End Property

        Public ReadOnly Property IsDroppedDown As Boolean
            Get
                Return mList IsNot Nothing AndAlso mList.Parent IsNot Nothing
            End Get
        End Property

        Public Sub PerformAction(ByVal action As UltraComboAction)
            If action = UltraComboAction.Dropdown Then
                DropDown()
            Else
                CloseList()
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend Function RowText(ByVal row As DataRow) As String
            Return row(DisplayMember).ToString
        End Function

        Friend Sub SortBy(ByVal column As UltraGridColumn)
            For Each col As UltraGridColumn In DisplayLayout.Bands(0).Columns
                If col IsNot column Then col.ClearSort()
            Next
            Select Case column.SortIndicator
                Case SortIndicator.Ascending : mView.Sort = "[" & column.Key & "] ASC"
                Case SortIndicator.Descending : mView.Sort = "[" & column.Key & "] DESC"
                Case Else : mView.Sort = ""
            End Select
            If IsDroppedDown Then mList.ShowSelected()
        End Sub

        ' A row picked in the list becomes the text, and the list closes.
        Friend Sub PickRow(ByVal row As DataRow)
            ShowRow(row)
            CloseList()
        End Sub

        Private Sub ShowRow(ByVal row As DataRow)
            mSetting = True
            mTextbox.Text = RowText(row)
            mSetting = False
            SelectedDataRow = row
            mTextbox.SelectAll()
        End Sub

        Private Sub DropDown()
            Dim frm As Form = FindForm()
            If IsDroppedDown Or frm Is Nothing Or mView Is Nothing Then Exit Sub
            If mList Is Nothing Then mList = New DropList(Me)
            mList.Font = Font
            mList.Open(frm)
        End Sub

        Private Sub CloseList()
            If Not IsDroppedDown Then Exit Sub
            mList.Parent.Controls.Remove(mList)
            RaiseEvent AfterCloseUp(Me, EventArgs.Empty)
        End Sub

        ' Selects the row whose text is the combo's text (ignoring case), or none.
        Private Sub SyncRow()
            Dim found As DataRow = Nothing
            If mView IsNot Nothing AndAlso mTextbox.Text <> "" Then
                For Each rv As DataRowView In mView
                    If String.Compare(RowText(rv.Row), mTextbox.Text, True) = 0 Then
                        found = rv.Row
                        Exit For
                    End If
                Next
            End If
            SelectedDataRow = found
        End Sub

        ' A character typed at the end of the text completes it with the first row that starts with
        ' it; the added part is left selected so that the next key replaces it.
        Private Sub mTextbox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mTextbox.TextChanged
            If Not mSetting Then
                Dim typed As String = mTextbox.Text
                If mTyping AndAlso mView IsNot Nothing AndAlso typed <> "" AndAlso mTextbox.SelectionStart = typed.Length Then
                    For Each rv As DataRowView In mView
                        If RowText(rv.Row).StartsWith(typed, StringComparison.CurrentCultureIgnoreCase) Then
                            mSetting = True
                            mTextbox.Text = RowText(rv.Row)
                            mSetting = False
                            mTextbox.Select(typed.Length, mTextbox.Text.Length - typed.Length)
                            Exit For
                        End If
                    Next
                End If
                SyncRow()
            End If
            mTyping = False
            OnTextChanged(e)
        End Sub

        ' Up and Down move through the list; the key events reach the combo's own handlers.
        Private Sub mTextbox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mTextbox.KeyDown
            OnKeyDown(e)
            If e.Handled Or mView Is Nothing Then Exit Sub
            If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Then
                Dim index As Integer = -1
                For i As Integer = 0 To mView.Count - 1
                    If mView(i).Row Is mSelected Then index = i
                Next
                index += If(e.KeyCode = Keys.Down, 1, -1)
                If index >= 0 And index < mView.Count Then ShowRow(mView(index).Row)
                e.Handled = True
            End If
        End Sub

        Private Sub mTextbox_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mTextbox.KeyUp
            OnKeyUp(e)
        End Sub

        Private Sub mTextbox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles mTextbox.KeyPress
            OnKeyPress(e)
            mTyping = Not e.Handled And Not Char.IsControl(e.KeyChar)
        End Sub

        Private Sub mTextbox_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles mTextbox.LostFocus
            CloseList()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso mList IsNot Nothing Then mList.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ' The drop-down arrow: a click opens or closes the list.
    Friend Class DropButton
        Inherits Control

        Private ReadOnly mCombo As UltraCombo

        Public Sub New(ByVal combo As UltraCombo)
            mCombo = combo
            SetStyle(ControlStyles.Selectable, False)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ControlPaint.DrawComboButton(e.Graphics, ClientRectangle, ButtonState.Normal)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Exit Sub
            mCombo.Textbox.Focus()
            mCombo.PerformAction(If(mCombo.IsDroppedDown, UltraComboAction.CloseDropdown, UltraComboAction.Dropdown))
        End Sub
    End Class

    ' The dropped-down list: a header with the captions of the shown columns, then the rows of the
    ' combo's view. It never takes the focus; a click on a row picks it.
    Friend Class DropList
        Inherits Control

        Private Const MaxRows As Integer = 10
        Private ReadOnly mCombo As UltraCombo
        Private WithEvents mScroll As New ListScrollBar

        Public Sub New(ByVal combo As UltraCombo)
            mCombo = combo
            SetStyle(ControlStyles.Selectable, False)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            BackColor = SystemColors.Window
            mScroll.Dock = DockStyle.Right
            Controls.Add(mScroll)
        End Sub

        Private ReadOnly Property RowHeight As Integer
            Get
                Return Font.Height + 4
            End Get
        End Property

        Private ReadOnly Property Columns As List(Of UltraGridColumn)
            Get
                Dim shown As New List(Of UltraGridColumn)
                For Each col As UltraGridColumn In mCombo.DisplayLayout.Bands(0).Columns
                    If Not col.Hidden Then shown.Add(col)
                Next
                Return shown
            End Get
        End Property

        ' Lays the list on the form below the combo (above it where the form has no room below).
        Public Sub Open(ByVal frm As Form)
            Dim count As Integer = mCombo.View.Count
            Dim shownRows As Integer = Math.Max(1, Math.Min(count, MaxRows))
            Dim w As Integer = 2
            For Each col As UltraGridColumn In Columns
                w += col.Width
            Next
            mScroll.Visible = count > shownRows
            If mScroll.Visible Then w += mScroll.Width
            Size = New Size(Math.Max(w, mCombo.Width), RowHeight * (shownRows + 1) + 2)
            Dim pt As Point = frm.PointToClient(mCombo.PointToScreen(New Point(0, mCombo.Height)))
            If pt.Y + Height > frm.ClientSize.Height And pt.Y - mCombo.Height - Height >= 0 Then pt.Y -= mCombo.Height + Height
            If pt.X + Width > frm.ClientSize.Width Then pt.X = Math.Max(0, frm.ClientSize.Width - Width)
            Location = pt
            mScroll.Minimum = 0
            mScroll.Maximum = Math.Max(0, count - 1)
            mScroll.LargeChange = shownRows
            mScroll.Value = 0
            frm.Controls.Add(Me)
            BringToFront()
            ShowSelected()
        End Sub

        ' Scrolls the selected row into sight and repaints.
        Public Sub ShowSelected()
            Dim shownRows As Integer = mScroll.LargeChange
            For i As Integer = 0 To mCombo.View.Count - 1
                If mCombo.View(i).Row Is mCombo.SelectedDataRow Then
                    If i < mScroll.Value Then mScroll.Value = i
                    If i >= mScroll.Value + shownRows Then mScroll.Value = Math.Min(i - shownRows + 1, Math.Max(0, mScroll.Maximum - shownRows + 1))
                    Exit For
                End If
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim rh As Integer = RowHeight
            Dim right As Integer = ClientSize.Width - If(mScroll.Visible, mScroll.Width, 0) - 1
            Dim x As Integer
            g.FillRectangle(SystemBrushes.Control, 1, 1, right, rh)
            x = 1
            For Each col As UltraGridColumn In Columns
                TextRenderer.DrawText(g, col.Header.Caption, Font, New Rectangle(x + 2, 1, col.Width - 4, rh), SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
                g.DrawLine(SystemPens.ControlDark, x + col.Width - 1, 1, x + col.Width - 1, rh)
                x += col.Width
            Next
            Dim params As UIElementDrawParams
            params.Element = New RowUIElement
            Dim filter As IUIElementDrawFilter = mCombo.DrawFilter
            Dim y As Integer = rh + 1
            Dim i As Integer = mScroll.Value
            Do While i < mCombo.View.Count And y < ClientSize.Height - 1
                Dim row As DataRow = mCombo.View(i).Row
                Dim fore As Color = SystemColors.WindowText
                If row Is mCombo.SelectedDataRow Then
                    g.FillRectangle(SystemBrushes.Highlight, 1, y, right, rh)
                    fore = SystemColors.HighlightText
                End If
                x = 1
                For Each col As UltraGridColumn In Columns
                    TextRenderer.DrawText(g, row(col.Key).ToString, Font, New Rectangle(x + 2, y, col.Width - 4, rh), fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
                    x += col.Width
                Next
                ' Row borders, unless the draw filter draws that phase itself.
                If filter Is Nothing OrElse (filter.GetPhasesToFilter(params) And DrawPhase.BeforeDrawBorders) = 0 OrElse Not filter.DrawElement(DrawPhase.BeforeDrawBorders, params) Then
                    g.DrawLine(Pens.Gainsboro, 1, y + rh - 1, right, y + rh - 1)
                End If
                y += rh
                i += 1
            Loop
            g.DrawRectangle(SystemPens.WindowFrame, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Or e.Y <= RowHeight Then Exit Sub
            Dim i As Integer = mScroll.Value + (e.Y - RowHeight - 1) \ RowHeight
            If i < mCombo.View.Count Then mCombo.PickRow(mCombo.View(i).Row)
        End Sub

        Private Sub mScroll_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mScroll.ValueChanged
            Invalidate()
        End Sub

        Private Class ListScrollBar
            Inherits VScrollBar

            Public Sub New()
                SetStyle(ControlStyles.Selectable, False)
                TabStop = False
            End Sub
        End Class
    End Class

End Namespace
