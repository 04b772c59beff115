Option Strict Off
Option Explicit On
' Stand-in for Infragistics.Win.UltraWinExplorerBar: UltraExplorerBar with keyed groups and items
' and ItemClick. Built on a scrolling WinForms Panel: each group is a header button, and the items
' of the selected group are buttons (image above text) listed under its header. Clicking a header
' selects that group; clicking an item makes it the active one (drawn in its active appearance's
' back colour) and raises ItemClick. The other designer-set properties are kept and not used.
' Only the members the program calls; keys are matched without regard to case.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinExplorerBar

    ''' <summary>
    ''' Keeps keyed groups and items and lays the bar out again whenever its state changes. Adding
    ''' to either collection points the new entry back at its group or bar and calls fp_Layout; the
    ''' first group inserted becomes the selected one. Setting a group's Selected or an item's
    ''' Active to True goes through the bar, which clears that flag on every other group or item and
    ''' then lays out again. To decide whether the buttons must leave room for the scroll bar,
    ''' fp_Layout adds up the header heights and the selected group's item heights. For example, two
    ''' groups, the selected one with three items, need 24 + 24 + 3 × 44 = 180 pixels, so on a bar
    ''' 150 pixels high the buttons are narrowed by the scroll bar's width.
    ''' </summary>
    Public Enum UltraExplorerBarStyle
        ''' <summary>
        ''' Only Listbar exists in this stub; the library's enum also has other styles, such as
        ''' ExplorerBar.
        ''' </summary>
        Listbar
    End Enum

    Public Enum UltraExplorerBarViewStyle
        Office2007
    End Enum

    Public Delegate Sub ItemClickEventHandler(ByVal sender As Object, ByVal e As ItemEventArgs)

    Public Class ItemEventArgs
        Inherits EventArgs

        Private ReadOnly m_Item As UltraExplorerBarItem

        Public Sub New(ByVal item As UltraExplorerBarItem)
            m_Item = item
        End Sub

        Public ReadOnly Property Item() As UltraExplorerBarItem
            Get
                Return m_Item
            End Get
        End Property
    End Class

    Public Class UltraExplorerBar
        Inherits Panel
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 24
        Private Const ItemHeight As Integer = 44

        Private ReadOnly m_Groups As UltraExplorerBarGroupsCollection

        Public Event ItemClick As ItemClickEventHandler

        Public Sub New()
            m_Groups = New UltraExplorerBarGroupsCollection(Me)
            AutoScroll = True
        End Sub

        Public ReadOnly Property Groups() As UltraExplorerBarGroupsCollection
            Get
                Return m_Groups
            End Get
        End Property

        Public ReadOnly Property EventManager() As New ExplorerBarEventManager
        Public Property ImageSizeSmall() As Size
        Public Property ShowDefaultContextMenu() As Boolean
        ''' <summary>
        ''' Style is stored but never read here, so every value gives the same header-and-list
        ''' layout, unlike the library, where the style changes how the bar is drawn and how it
        ''' behaves.
        ''' </summary>
        Public Property Style() As UltraExplorerBarStyle
        Public Property ViewStyle() As UltraExplorerBarViewStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            fp_Layout()
        End Sub

        ' Makes the buttons of groups and items not shown yet, then places them: every header,
        ' and under the selected group's header its items.
        Friend Sub fp_Layout()
            Dim y As Integer = AutoScrollPosition.Y
            ' The buttons are as wide as the bar, less the vertical scroll bar when they overflow it.
            Dim iHeight As Integer = 0
            For Each group As UltraExplorerBarGroup In m_Groups
                iHeight += HeaderHeight + If(group.Selected, group.Items.Count * ItemHeight, 0)
            Next
            Dim iWidth As Integer = Width - If(iHeight > Height, SystemInformation.VerticalScrollBarWidth, 0)
            For Each group As UltraExplorerBarGroup In m_Groups
                If group.m_Header Is Nothing Then
                    group.m_Header = New Button With {.FlatStyle = FlatStyle.Flat, .Tag = group}
                    AddHandler group.m_Header.Click, AddressOf fp_HeaderClick
                    Controls.Add(group.m_Header)
                End If
                group.m_Header.Text = group.Text
                group.m_Header.SetBounds(0, y, iWidth, HeaderHeight)
                y += HeaderHeight
                For Each item As UltraExplorerBarItem In group.Items
                    If item.m_Button Is Nothing Then fp_MakeButton(item)
                    item.m_Button.Text = item.Text
                    item.m_Button.BackColor = BackColor
                    If item.Active AndAlso item.Settings.AppearancesSmall.ActiveAppearance IsNot Nothing Then
                        item.m_Button.BackColor = item.Settings.AppearancesSmall.ActiveAppearance.BackColor
                    End If
                    item.m_Button.Visible = group.Selected
                    If group.Selected Then
                        item.m_Button.SetBounds(0, y, iWidth, ItemHeight)
                        y += ItemHeight
                    End If
                Next
            Next
        End Sub

        Private Sub fp_MakeButton(ByVal item As UltraExplorerBarItem)
            Dim button As New Button With {.FlatStyle = FlatStyle.Flat, .Tag = item, .TextImageRelation = TextImageRelation.ImageAboveText}
            button.FlatAppearance.BorderSize = 0
            If item.Settings.AppearancesSmall.Appearance IsNot Nothing Then
                Dim img As Image = TryCast(item.Settings.AppearancesSmall.Appearance.Image, Image)
                If img IsNot Nothing AndAlso Not ImageSizeSmall.IsEmpty Then img = New Bitmap(img, ImageSizeSmall)
                button.Image = img
            End If
            AddHandler button.Click, AddressOf fp_ItemButtonClick
            item.m_Button = button
            Controls.Add(button)
        End Sub

        Private Sub fp_HeaderClick(ByVal sender As Object, ByVal e As EventArgs)
            DirectCast(DirectCast(sender, Button).Tag, UltraExplorerBarGroup).Selected = True
        End Sub

        Private Sub fp_ItemButtonClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As UltraExplorerBarItem = DirectCast(DirectCast(sender, Button).Tag, UltraExplorerBarItem)
            item.Active = True
            If EventManager.AllEventsEnabled Then RaiseEvent ItemClick(Me, New ItemEventArgs(item))
        End Sub

        ' Only one item of the bar is active at a time.
        Friend Sub fp_ItemActivated(ByVal active As UltraExplorerBarItem)
            For Each group As UltraExplorerBarGroup In m_Groups
                For Each item As UltraExplorerBarItem In group.Items
                    If item IsNot active Then item.m_Active = False
                Next
            Next
            fp_Layout()
        End Sub

        ' Only one group of the bar is selected at a time.
        Friend Sub fp_GroupSelected(ByVal selected As UltraExplorerBarGroup)
            For Each group As UltraExplorerBarGroup In m_Groups
                If group IsNot selected Then group.m_Selected = False
            Next
            fp_Layout()
        End Sub

        Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
            MyBase.OnResize(eventargs)
            fp_Layout()
        End Sub

    End Class

    Public Class ExplorerBarEventManager
        Public Property AllEventsEnabled() As Boolean = True
    End Class

    Public Class UltraExplorerBarGroupsCollection
        Inherits KeyedCollection(Of String, UltraExplorerBarGroup)

        Private ReadOnly m_Bar As UltraExplorerBar

        Friend Sub New(ByVal bar As UltraExplorerBar)
            MyBase.New(StringComparer.OrdinalIgnoreCase)
            m_Bar = bar
        End Sub

        Public Sub AddRange(ByVal groups() As UltraExplorerBarGroup)
            For Each group As UltraExplorerBarGroup In groups
                Add(group)
            Next
        End Sub

        Protected Overrides Function GetKeyForItem(ByVal item As UltraExplorerBarGroup) As String
            Return item.Key
        End Function

        ' The first group added is the selected one until another is chosen.
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As UltraExplorerBarGroup)
            MyBase.InsertItem(index, item)
            item.m_Bar = m_Bar
            If Count = 1 Then item.m_Selected = True
            m_Bar.fp_Layout()
        End Sub
    End Class

    Public Class UltraExplorerBarGroup

        Friend m_Bar As UltraExplorerBar
        Friend m_Header As Button
        Friend m_Selected As Boolean
        Private m_Text As String

        Public Sub New()
            Items = New UltraExplorerBarItemsCollection(Me)
        End Sub

        Public ReadOnly Property Items() As UltraExplorerBarItemsCollection
        Public Property Key() As String
        Public Property Expanded() As Boolean
        Public Property Active() As Boolean

        Public Property Text() As String
            Get
                Return m_Text
            End Get
            Set(ByVal value As String)
                m_Text = value
                If m_Bar IsNot Nothing Then m_Bar.fp_Layout()
            End Set
        End Property

        ' Setting True shows this group's items in place of the other group's.
        Public Property Selected() As Boolean
            Get
                Return m_Selected
            End Get
            Set(ByVal value As Boolean)
                m_Selected = value
                If m_Bar Is Nothing Then Return
                If value Then
                    m_Bar.fp_GroupSelected(Me)
                Else
                    m_Bar.fp_Layout()
                End If
            End Set
        End Property

    End Class

    Public Class UltraExplorerBarItemsCollection
        Inherits KeyedCollection(Of String, UltraExplorerBarItem)

        Private ReadOnly m_Group As UltraExplorerBarGroup

        Friend Sub New(ByVal group As UltraExplorerBarGroup)
            MyBase.New(StringComparer.OrdinalIgnoreCase)
            m_Group = group
        End Sub

        Public Sub AddRange(ByVal items() As UltraExplorerBarItem)
            For Each item As UltraExplorerBarItem In items
                Add(item)
            Next
        End Sub

        Protected Overrides Function GetKeyForItem(ByVal item As UltraExplorerBarItem) As String
            Return item.Key
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As UltraExplorerBarItem)
            MyBase.InsertItem(index, item)
            item.m_Group = m_Group
            If m_Group.m_Bar IsNot Nothing Then m_Group.m_Bar.fp_Layout()
        End Sub
    End Class

    Public Class UltraExplorerBarItem

        Friend m_Group As UltraExplorerBarGroup
        Friend m_Button As Button
        Friend m_Active As Boolean
        Private m_Text As String

        Public ReadOnly Property Settings() As New ItemSettings
        Public Property Key() As String
        Public Property Checked() As Boolean
        ''' <summary>
        ''' This text is kept but never shown in this stub, since no ToolTip is attached to the
        ''' item's button, whereas the library shows it when the pointer rests on the item.
        ''' </summary>
        Public Property ToolTipText() As String

        Public Property Text() As String
            Get
                Return m_Text
            End Get
            Set(ByVal value As String)
                m_Text = value
                If m_Group IsNot Nothing AndAlso m_Group.m_Bar IsNot Nothing Then m_Group.m_Bar.fp_Layout()
            End Set
        End Property

        ' Setting True makes this the bar's one active item.
        Public Property Active() As Boolean
            Get
                Return m_Active
            End Get
            Set(ByVal value As Boolean)
                m_Active = value
                If m_Group Is Nothing OrElse m_Group.m_Bar Is Nothing Then Return
                If value Then
                    m_Group.m_Bar.fp_ItemActivated(Me)
                Else
                    m_Group.m_Bar.fp_Layout()
                End If
            End Set
        End Property

    End Class

    Public Class ItemSettings
        Public ReadOnly Property AppearancesSmall() As New ItemAppearances
    End Class

    Public Class ItemAppearances
        Public Property Appearance() As Infragistics.Win.Appearance
        Public Property ActiveAppearance() As Infragistics.Win.Appearance
    End Class

End Namespace
