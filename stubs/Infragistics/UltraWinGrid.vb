' Stand-in for Infragistics.Win.UltraWinGrid: the layout objects (layout, bands, columns, override)
' and the enums the program sets, with only the members it uses. The UltraCombo control itself is
' in UltraWinGridCombo.vb.
Imports System.Collections.ObjectModel
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinGrid

    Public Enum SortIndicator
        [Default] = 0
        None = 1
        Ascending = 2
        Descending = 3
    End Enum

    Public Enum SelectType
        [Default] = 0
        None = 1
        [Single] = 2
    End Enum

    Public Enum AllowAddNew
        [Default] = 0
        No = 2
    End Enum

    Public Enum CellClickAction
        [Default] = 0
        RowSelect = 2
    End Enum

    Public Enum HeaderClickAction
        [Default] = 0
        SortSingle = 1
        SortMulti = 2
    End Enum

    Public Enum AutoFitStyle
        None = 0
        ResizeAllColumns = 1
    End Enum

    Public Enum ColumnStyle
        [Default] = 0
        CheckBox = 1
    End Enum

    Public Enum UltraComboAction
        Dropdown = 0
        CloseDropdown = 1
    End Enum

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs

        Public Sub New(ByVal layout As UltraGridLayout)
            Me.Layout = layout
        End Sub

        Public ReadOnly Property Layout As UltraGridLayout
    End Class

    Public Delegate Sub InitializeLayoutEventHandler(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs)

    Public Class UltraGridLayout
        Public ReadOnly Property Bands As New Collection(Of UltraGridBand)
        Public ReadOnly Property Override As New UltraGridOverride
        Public ReadOnly Property Appearance As New Infragistics.Win.Appearance
        ''' <summary>
        ''' AutoFitStyle is never read here, so the list's columns keep their own widths; in
        ''' Infragistics, ResizeAllColumns fits the columns to the control's width.
        ''' </summary>
        Public Property AutoFitStyle As AutoFitStyle
    End Class

    ''' <summary>
    ''' The drop-down list in this stub reads none of these settings, so selection, editing, row
    ''' selectors, row heights, appearances and header-click sorting stay as the list draws them; in
    ''' Infragistics these settings govern each of those.
    ''' </summary>
    Public Class UltraGridOverride
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property SelectTypeCell As SelectType
        Public Property SelectTypeRow As SelectType
        Public Property SelectTypeCol As SelectType
        Public Property AllowAddNew As AllowAddNew
        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowUpdate As DefaultableBoolean
        Public Property CellClickAction As CellClickAction
        Public Property HeaderClickAction As HeaderClickAction
        Public Property RowSelectors As DefaultableBoolean
        Public Property MinRowHeight As Integer
        Public Property DefaultRowHeight As Integer
        Public ReadOnly Property HeaderAppearance As New Infragistics.Win.Appearance
        Public ReadOnly Property CellAppearance As New Infragistics.Win.Appearance
        Public ReadOnly Property EditCellAppearance As New Infragistics.Win.Appearance
        Public ReadOnly Property RowAppearance As New Infragistics.Win.Appearance
        Public ReadOnly Property RowAlternateAppearance As New Infragistics.Win.Appearance
        Public ReadOnly Property RowSelectorAppearance As New Infragistics.Win.Appearance
        Public ReadOnly Property SelectedRowAppearance As New Infragistics.Win.Appearance
    End Class

    Public Class UltraGridBand
        Public ReadOnly Property Columns As New ColumnsCollection
    End Class

    ' Columns by key (in any case, as DataTable column names) or by index.
    Public Class ColumnsCollection
        Inherits KeyedCollection(Of String, UltraGridColumn)

        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        Protected Overrides Function GetKeyForItem(ByVal item As UltraGridColumn) As String
            Return item.Key
        End Function

        Public Function Exists(ByVal key As String) As Boolean
            Return Contains(key)
        End Function
    End Class

    Public Class ColumnHeader
        Public Property Caption As String
        Public ReadOnly Property Appearance As New Infragistics.Win.Appearance
    End Class

    Public Class UltraGridColumn
        Private ReadOnly mCombo As UltraCombo
        Private mSortIndicator As SortIndicator

        Friend Sub New(ByVal combo As UltraCombo, ByVal key As String)
            mCombo = combo
            Me.Key = key
            Header.Caption = key
        End Sub

        Public ReadOnly Property Key As String
        Public ReadOnly Property Header As New ColumnHeader
        Public Property Width As Integer = 100
        Public Property Hidden As Boolean
        ''' <summary>
        ''' Style is never read, so a CheckBox column still shows its value as text, unlike
        ''' Infragistics, which draws a check box.
        ''' </summary>
        Public Property Style As ColumnStyle

        ' Ascending or Descending sorts the combo's list by this column.
        Public Property SortIndicator As SortIndicator
            Get
                Return mSortIndicator
            End Get
            Set(ByVal value As SortIndicator)
                mSortIndicator = value
                mCombo.SortBy(Me)
            End Set
        End Property

        Friend Sub ClearSort()
            mSortIndicator = SortIndicator.None
        End Sub
    End Class

    Public Class UltraGridRowsCollection
        Private ReadOnly mCombo As UltraCombo
        Private ReadOnly mView As DataView

        Friend Sub New(ByVal combo As UltraCombo, ByVal view As DataView)
            mCombo = combo
            mView = view
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                If mView Is Nothing Then Return 0
                Return mView.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridRow
            Get
                Return New UltraGridRow(mCombo, mView(index).Row)
            End Get
        End Property
    End Class

    Public Class UltraGridRow
        Private ReadOnly mCombo As UltraCombo

        Friend Sub New(ByVal combo As UltraCombo, ByVal row As DataRow)
            mCombo = combo
            Me.Row = row
        End Sub

        Friend ReadOnly Property Row As DataRow

        Public Property Selected As Boolean
            Get
                Return mCombo.SelectedDataRow Is Row
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mCombo.SelectedDataRow = Row
                ElseIf Selected Then
                    mCombo.SelectedDataRow = Nothing
                End If
            End Set
        End Property

        ''' <summary>
        ''' This takes only an index, unlike Infragistics, where Cells is a collection that can also
        ''' be indexed by column key.
        ''' </summary>
        Public ReadOnly Property Cells(ByVal index As Integer) As UltraGridCell
            Get
                Return New UltraGridCell(Row(index).ToString)
            End Get
        End Property
    End Class

    Public Class UltraGridCell
        Friend Sub New(ByVal text As String)
            Me.Text = text
        End Sub

        Public ReadOnly Property Text As String
    End Class

    ' The element a row of the drop-down list is drawn as, handed to the draw filter.
    Public Class RowUIElement
        Inherits UIElement
    End Class

End Namespace
