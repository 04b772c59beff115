Option Strict Off
Option Explicit On
' Stand-in for Infragistics.Win.UltraWinToolbars: UltraToolbarsManager with its toolbars, tools
' (ButtonTool, PopupMenuTool), dock areas and the enums the designers set. Built on WinForms
' MenuStrip and ContextMenuStrip: the main menu bar (IsMainMenuBar) is shown in the dock area of
' its docked position, and SetContextMenuUltra gives a control the popup menu of a root tool.
' A tool on a bar or in a popup is an instance: its caption, image and, for a popup, its own
' tools come from the root tool of the same key in the manager's Tools. Clicking a button tool
' raises ToolClick. The other designer-set properties are kept and not used.
' Only the members the program calls.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinToolbars

    Public Enum DockedPosition
        Top
        Bottom
        Left
        Right
        Floating
    End Enum

    Public Enum MenuAnimationStyle
        Slide
    End Enum

    Public Enum RuntimeCustomizationOptions
        None
    End Enum

    Public Enum ToolbarStyle
        Office2007
    End Enum

    Public Delegate Sub ToolClickEventHandler(ByVal sender As Object, ByVal e As ToolClickEventArgs)

    Public Class ToolClickEventArgs
        Inherits EventArgs

        Private ReadOnly m_Tool As ToolBase

        Public Sub New(ByVal tool As ToolBase)
            m_Tool = tool
        End Sub

        ' The tool instance that was clicked.
        Public ReadOnly Property Tool() As ToolBase
            Get
                Return m_Tool
            End Get
        End Property
    End Class

    Public Class UltraToolbarsManager
        Inherits Component
        Implements ISupportInitialize

        Friend ReadOnly m_DockAreas As New List(Of UltraToolbarsDockArea)
        Private ReadOnly m_ContextMenus As New List(Of KeyValuePair(Of Control, String))
        Private m_Initializing As Boolean

        Public Event ToolClick As ToolClickEventHandler

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property Tools() As New ToolsCollection
        Public ReadOnly Property Toolbars() As New List(Of UltraToolbar)
        Public ReadOnly Property ToolbarSettings() As New ToolbarSettings
        Public ReadOnly Property Ribbon() As New Ribbon
        Public Property DesignerFlags() As Integer
        Public Property DockWithinContainer() As Control
        Public Property DockWithinContainerBaseType() As Type
        Public Property ImageSizeSmall() As Size
        Public Property MenuAnimationStyle() As MenuAnimationStyle
        Public Property Office2007UICompatibility() As Boolean
        Public Property RuntimeCustomizationOptions() As RuntimeCustomizationOptions
        Public Property ShowFullMenusDelay() As Integer
        Public Property Style() As ToolbarStyle

        ' The designers call this before the tools are added, so the menu is made at EndInit.
        Public Sub SetContextMenuUltra(ByVal control As Control, ByVal key As String)
            m_ContextMenus.Add(New KeyValuePair(Of Control, String)(control, key))
            If Not m_Initializing Then fp_Build()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_Initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_Initializing = False
            fp_Build()
        End Sub

        ' Puts each visible main menu bar into the dock area of its position and each
        ' context menu on its control.
        Private Sub fp_Build()
            For Each bar As UltraToolbar In Toolbars
                Dim area As UltraToolbarsDockArea = m_DockAreas.Find(Function(a) a.DockedPosition = bar.DockedPosition)
                ' Only a main menu bar is put on screen, and only when a dock area has its
                ' position, so a floating bar or any other toolbar is never shown; Infragistics
                ' shows each visible toolbar, docked or floating.
                If bar.IsMainMenuBar AndAlso bar.Visible AndAlso area IsNot Nothing Then
                    Dim strip As New MenuStrip
                    fp_AddItems(strip.Items, bar.NonInheritedTools)
                    area.Controls.Clear()
                    area.Controls.Add(strip)
                    area.Height = strip.PreferredSize.Height
                End If
            Next
            For Each pair As KeyValuePair(Of Control, String) In m_ContextMenus
                Dim popup As PopupMenuTool = TryCast(fp_Root(pair.Value), PopupMenuTool)
                If popup IsNot Nothing Then
                    Dim menu As New ContextMenuStrip
                    fp_AddItems(menu.Items, popup.Tools)
                    fp_SetMenu(pair.Key, menu)
                End If
            Next
        End Sub

        ' The menu goes to the control and to the controls inside it (its edit box).
        Private Sub fp_SetMenu(ByVal control As Control, ByVal menu As ContextMenuStrip)
            control.ContextMenuStrip = menu
            For Each child As Control In control.Controls
                fp_SetMenu(child, menu)
            Next
        End Sub

        Private Function fp_Root(ByVal key As String) As ToolBase
            If Tools.Contains(key) Then Return Tools(key)
            Return Nothing
        End Function

        Private Sub fp_AddItems(ByVal items As ToolStripItemCollection, ByVal tools As List(Of ToolBase))
            For Each tool As ToolBase In tools
                If tool.InstanceProps.IsFirstInGroup AndAlso items.Count > 0 Then items.Add(New ToolStripSeparator)
                items.Add(fp_MakeItem(tool))
            Next
        End Sub

        Private Function fp_MakeItem(ByVal tool As ToolBase) As ToolStripMenuItem
            Dim root As ToolBase = fp_Root(tool.Key)
            If root Is Nothing Then root = tool
            Dim item As New ToolStripMenuItem(root.SharedProps.Caption)
            If root.SharedProps.AppearancesSmall.Appearance IsNot Nothing Then
                item.Image = TryCast(root.SharedProps.AppearancesSmall.Appearance.Image, Image)
            End If
            If tool.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[False] Then item.Available = False
            If TypeOf root Is PopupMenuTool Then
                fp_AddItems(item.DropDownItems, DirectCast(root, PopupMenuTool).Tools)
            Else
                item.Tag = tool
                AddHandler item.Click, AddressOf fp_ItemClick
            End If
            Return item
        End Function

        Private Sub fp_ItemClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent ToolClick(Me, New ToolClickEventArgs(DirectCast(DirectCast(sender, ToolStripItem).Tag, ToolBase)))
        End Sub

    End Class

    ' Root tools by key (the case of a key does not matter).
    Public Class ToolsCollection
        Inherits KeyedCollection(Of String, ToolBase)

        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        Public Sub AddRange(ByVal tools() As ToolBase)
            For Each tool As ToolBase In tools
                Add(tool)
            Next
        End Sub

        Protected Overrides Function GetKeyForItem(ByVal item As ToolBase) As String
            Return item.Key
        End Function
    End Class

    Public MustInherit Class ToolBase

        Private ReadOnly m_Key As String

        Protected Sub New(ByVal key As String)
            m_Key = key
        End Sub

        Public ReadOnly Property Key() As String
            Get
                Return m_Key
            End Get
        End Property

        Public ReadOnly Property SharedProps() As New ToolSharedProps
        Public ReadOnly Property InstanceProps() As New ToolInstanceProps

    End Class

    Public Class ButtonTool
        Inherits ToolBase

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class PopupMenuTool
        Inherits ToolBase

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub

        Public ReadOnly Property Tools() As New List(Of ToolBase)
    End Class

    Public Class ToolSharedProps
        Public Property Caption() As String
        Public Property Category() As String
        Public ReadOnly Property AppearancesSmall() As New ToolAppearances
    End Class

    Public Class ToolAppearances
        Public Property Appearance() As Infragistics.Win.Appearance
    End Class

    Public Class ToolInstanceProps
        Public Property IsFirstInGroup() As Boolean
        Public Property Visible() As Infragistics.Win.DefaultableBoolean
    End Class

    Public Class UltraToolbar

        Private ReadOnly m_Key As String

        Public Sub New(ByVal key As String)
            m_Key = key
        End Sub

        Public ReadOnly Property Key() As String
            Get
                Return m_Key
            End Get
        End Property

        Public ReadOnly Property NonInheritedTools() As New List(Of ToolBase)
        Public Property DockedPosition() As DockedPosition = UltraWinToolbars.DockedPosition.Top
        Public Property DockedColumn() As Integer
        Public Property DockedRow() As Integer
        Public Property FloatingLocation() As Point
        Public Property FloatingSize() As Size
        Public Property IsMainMenuBar() As Boolean
        Public Property Text() As String
        Public Property Visible() As Boolean = True

    End Class

    Public Class ToolbarSettings
        Public Property AllowCustomize() As Infragistics.Win.DefaultableBoolean
        Public Property AllowDockBottom() As Infragistics.Win.DefaultableBoolean
        Public Property AllowDockLeft() As Infragistics.Win.DefaultableBoolean
        Public Property AllowDockRight() As Infragistics.Win.DefaultableBoolean
        Public Property AllowDockTop() As Infragistics.Win.DefaultableBoolean
        Public Property AllowFloating() As Infragistics.Win.DefaultableBoolean
        Public Property AllowHiding() As Infragistics.Win.DefaultableBoolean
    End Class

    Public Class Ribbon
        Public ReadOnly Property NonInheritedRibbonTabs() As New List(Of RibbonTab)
    End Class

    Public Class RibbonTab

        Private ReadOnly m_Key As String

        Public Sub New(ByVal key As String)
            m_Key = key
        End Sub

        Public ReadOnly Property Key() As String
            Get
                Return m_Key
            End Get
        End Property
    End Class

    ' The strip along one edge of the form where the manager docks its bars.
    Public Class UltraToolbarsDockArea
        Inherits Control

        Private m_Position As DockedPosition
        Private m_Manager As UltraToolbarsManager

        Public Property DockedPosition() As DockedPosition
            Get
                Return m_Position
            End Get
            Set(ByVal value As DockedPosition)
                m_Position = value
                Select Case value
                    Case UltraWinToolbars.DockedPosition.Top : Dock = DockStyle.Top
                    Case UltraWinToolbars.DockedPosition.Bottom : Dock = DockStyle.Bottom
                    Case UltraWinToolbars.DockedPosition.Left : Dock = DockStyle.Left
                    Case UltraWinToolbars.DockedPosition.Right : Dock = DockStyle.Right
                End Select
            End Set
        End Property

        Public Property ToolbarsManager() As UltraToolbarsManager
            Get
                Return m_Manager
            End Get
            Set(ByVal value As UltraToolbarsManager)
                m_Manager = value
                If value IsNot Nothing Then value.m_DockAreas.Add(Me)
            End Set
        End Property

    End Class

End Namespace
