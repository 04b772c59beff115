Option Strict Off
Option Explicit On
' Stand-in for Infragistics.Win.UltraWinTabControl (UltraTabControl, UltraTab, UltraTabPageControl,
' UltraTabSharedControlsPage) and the Infragistics.Win.UltraWinTabs enums the designers set.
' A plain WinForms control: a row of tabs drawn across the top (none in the Wizard style) and the
' selected tab's page shown below it. Only the members the program calls; tab keys are matched
' without regard to case, as the program looks some of them up in another case than it set.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinTabs

    Public Enum TabOrientation
        TopLeft
    End Enum

    Public Enum TabLayoutStyle
        SingleRowSizeToFit
    End Enum

End Namespace

Namespace Infragistics.Win.UltraWinTabControl

    Public Enum UltraTabControlStyle
        Flat
        VisualStudio2005
        Wizard
    End Enum

    Public Enum ViewStyle
        Office2007
    End Enum

    Public Delegate Sub SelectedTabChangedEventHandler(ByVal sender As Object, ByVal e As SelectedTabChangedEventArgs)

    Public Class SelectedTabChangedEventArgs
        Inherits EventArgs

        Public Sub New(ByVal previousSelectedTab As UltraTab)
            Me.PreviousSelectedTab = previousSelectedTab
        End Sub

        Public ReadOnly Property PreviousSelectedTab() As UltraTab
    End Class

    Public Class UltraTabControl
        Inherits Control
        Implements ISupportInitialize

        ' Height of the tab row; the pages start below it in every style (the designers size them so).
        Private Const TabRowHeight As Integer = 22

        Private ReadOnly m_Tabs As UltraTabsCollection
        Private m_Selected As UltraTab
        Private m_Style As UltraTabControlStyle

        Public Event SelectedTabChanged As SelectedTabChangedEventHandler

        Public Sub New()
            m_Tabs = New UltraTabsCollection(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Public ReadOnly Property Tabs() As UltraTabsCollection
            Get
                Return m_Tabs
            End Get
        End Property

        Public Property SharedControlsPage() As UltraTabSharedControlsPage
        Public Property ViewStyle() As ViewStyle
        Public Property TabOrientation() As Infragistics.Win.UltraWinTabs.TabOrientation
        Public Property TabLayoutStyle() As Infragistics.Win.UltraWinTabs.TabLayoutStyle
        Public Property UseHotTracking() As Infragistics.Win.DefaultableBoolean
        ' Its FontData.Bold is honoured when the selected tab is drawn.
        Public ReadOnly Property SelectedTabAppearance() As New Infragistics.Win.Appearance

        Public Property Style() As UltraTabControlStyle
            Get
                Return m_Style
            End Get
            Set(ByVal value As UltraTabControlStyle)
                m_Style = value
                Invalidate()
            End Set
        End Property

        Public Property SelectedTab() As UltraTab
            Get
                Return m_Selected
            End Get
            Set(ByVal value As UltraTab)
                If value Is m_Selected Then Return
                Dim previous As UltraTab = m_Selected
                m_Selected = value
                fp_LayoutPages()
                Invalidate()
                RaiseEvent SelectedTabChanged(Me, New SelectedTabChangedEventArgs(previous))
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            fp_LayoutPages()
        End Sub

        ' The first tab added becomes the selected one, without an event, so SelectedTab is set
        ' as soon as the form is built.
        Friend Sub fp_TabAdded(ByVal tab As UltraTab)
            If m_Selected Is Nothing Then m_Selected = tab
            fp_LayoutPages()
            Invalidate()
        End Sub

        ' Shows the selected tab's page in the area below the tab row and hides the others.
        Friend Sub fp_LayoutPages()
            Dim rPage As New Rectangle(1, TabRowHeight, Math.Max(0, Width - 2), Math.Max(0, Height - TabRowHeight - 1))
            For Each tab As UltraTab In m_Tabs
                If tab.TabPage IsNot Nothing AndAlso tab IsNot m_Selected Then tab.TabPage.Visible = False
            Next
            If m_Selected IsNot Nothing AndAlso m_Selected.TabPage IsNot Nothing Then
                m_Selected.TabPage.Bounds = rPage
                m_Selected.TabPage.Visible = True
            End If
        End Sub

        ' One rectangle per tab: as wide as its text (without the padding spaces the program puts
        ' around some), narrowed evenly when the row is too short.
        Private Function fp_TabRects() As Rectangle()
            Dim rTabs(m_Tabs.Count - 1) As Rectangle
            Dim iWidths(m_Tabs.Count - 1) As Integer
            Dim iTotal As Integer = 0
            For i As Integer = 0 To m_Tabs.Count - 1
                iWidths(i) = TextRenderer.MeasureText(Trim(m_Tabs(i).Text), Font).Width + 12
                iTotal += iWidths(i)
            Next
            Dim dScale As Double = 1
            If iTotal > Width - 4 AndAlso iTotal > 0 Then dScale = (Width - 4) / iTotal
            Dim x As Integer = 2
            For i As Integer = 0 To m_Tabs.Count - 1
                Dim w As Integer = CInt(Math.Floor(iWidths(i) * dScale))
                rTabs(i) = New Rectangle(x, 2, w, TabRowHeight - 2)
                x += w
            Next
            Return rTabs
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_Style = UltraTabControlStyle.Wizard Then Return
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, TabRowHeight - 1, Width - 1, Height - TabRowHeight)
            Dim rTabs() As Rectangle = fp_TabRects()
            For i As Integer = 0 To m_Tabs.Count - 1
                Dim r As Rectangle = rTabs(i)
                Dim bSelected As Boolean = m_Tabs(i) Is m_Selected
                If bSelected Then r = New Rectangle(r.X, 0, r.Width, TabRowHeight)
                e.Graphics.FillRectangle(If(bSelected, SystemBrushes.Window, SystemBrushes.Control), r)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                Dim oFont As Font = Font
                If bSelected AndAlso SelectedTabAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.[True] Then oFont = New Font(Font, FontStyle.Bold)
                ' A text too long for its tab is cut and ends in an ellipsis.
                Dim sText As String = Trim(m_Tabs(i).Text)
                Do While sText.Length > 1 AndAlso TextRenderer.MeasureText(sText, oFont).Width > r.Width
                    sText = sText.Substring(0, sText.Length - 2) & ChrW(&H2026)
                Loop
                TextRenderer.DrawText(e.Graphics, sText, oFont, r, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
                If oFont IsNot Font Then oFont.Dispose()
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If m_Style = UltraTabControlStyle.Wizard OrElse e.Y >= TabRowHeight Then Return
            Dim rTabs() As Rectangle = fp_TabRects()
            For i As Integer = 0 To m_Tabs.Count - 1
                If e.X >= rTabs(i).Left AndAlso e.X < rTabs(i).Right Then
                    SelectedTab = m_Tabs(i)
                    Exit For
                End If
            Next
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            fp_LayoutPages()
        End Sub

    End Class

    Public Class UltraTabsCollection
        Inherits KeyedCollection(Of String, UltraTab)

        Private ReadOnly m_Owner As UltraTabControl

        Friend Sub New(ByVal owner As UltraTabControl)
            MyBase.New(StringComparer.OrdinalIgnoreCase)
            m_Owner = owner
        End Sub

        Public Sub AddRange(ByVal tabs() As UltraTab)
            For Each tab As UltraTab In tabs
                Add(tab)
            Next
        End Sub

        Protected Overrides Function GetKeyForItem(ByVal item As UltraTab) As String
            Return item.Key
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As UltraTab)
            MyBase.InsertItem(index, item)
            item.m_Control = m_Owner
            m_Owner.fp_TabAdded(item)
        End Sub

    End Class

    Public Class UltraTab

        Friend m_Control As UltraTabControl
        Private m_Text As String
        Private m_Page As UltraTabPageControl

        Public Property Key() As String

        Public Property Text() As String
            Get
                Return m_Text
            End Get
            Set(ByVal value As String)
                m_Text = value
                If m_Control IsNot Nothing Then m_Control.Invalidate()
            End Set
        End Property

        Public Property TabPage() As UltraTabPageControl
            Get
                Return m_Page
            End Get
            Set(ByVal value As UltraTabPageControl)
                m_Page = value
                If value IsNot Nothing Then value.m_Tab = Me
                If m_Control IsNot Nothing Then m_Control.fp_LayoutPages()
            End Set
        End Property

        ' Setting True selects this tab in its control (raising SelectedTabChanged).
        Public Property Selected() As Boolean
            Get
                Return m_Control IsNot Nothing AndAlso m_Control.SelectedTab Is Me
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso m_Control IsNot Nothing Then m_Control.SelectedTab = Me
            End Set
        End Property

    End Class

    ' A tab's page. Its Text is the tab's caption (the program relabels tabs through it).
    Public Class UltraTabPageControl
        Inherits Panel

        Friend m_Tab As UltraTab

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If m_Tab IsNot Nothing Then m_Tab.Text = Text
        End Sub

    End Class

    ' The page for controls shared by all tabs; the program puts none on it, so it stays where the
    ' designer puts it.
    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

End Namespace
