Option Strict Off
Option Explicit On
' Stand-in for Microsoft.VisualBasic.Compatibility.VB6 DriveListBox, DirListBox and FileListBox:
' lists of this machine's drives (on Linux the root "/" and the mount points DriveInfo gives),
' of the folders around a path, and of the files in a folder that match a pattern. Built on the
' WinForms ListBox and ComboBox. Only the members the program calls.

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ' The files of Path whose names match one of the masks in Pattern ("*.ot;*.el;*.te"),
    ' by name only, sorted, matched without regard to case. Refresh reads the folder again: an
    ' unchanged list is left as it is, a changed one keeps the selection of the names still listed.
    Public Class FileListBox
        Inherits ListBox

        Private m_Path As String = Environment.CurrentDirectory
        Private m_Pattern As String = "*.*"

        Public Event PathChange As EventHandler

        Public Property Path() As String
            Get
                Return m_Path
            End Get
            Set(ByVal value As String)
                If Not System.IO.Directory.Exists(value) Then Throw New System.IO.DirectoryNotFoundException("Path not found: " & value)
                Dim bChanged As Boolean = value <> m_Path
                m_Path = value
                fp_Fill()
                If bChanged Then RaiseEvent PathChange(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Pattern() As String
            Get
                Return m_Pattern
            End Get
            Set(ByVal value As String)
                m_Pattern = value
                fp_Fill()
            End Set
        End Property

        Public Overrides Sub Refresh()
            fp_Fill()
            MyBase.Refresh()
        End Sub

        Private Sub fp_Fill()
            Dim sMasks() As String = m_Pattern.Split(";"c)
            Dim lsNames As New List(Of String)
            If System.IO.Directory.Exists(m_Path) Then
                For Each sFile As String In System.IO.Directory.GetFiles(m_Path)
                    Dim sName As String = System.IO.Path.GetFileName(sFile)
                    For Each sMask As String In sMasks
                        If LCase(sName) Like LCase(Trim(sMask)) Then
                            lsNames.Add(sName)
                            Exit For
                        End If
                    Next
                Next
            End If
            lsNames.Sort(StringComparer.OrdinalIgnoreCase)
            Dim oListed(Items.Count - 1) As Object
            Items.CopyTo(oListed, 0)
            If String.Join(vbNullChar, oListed) = String.Join(vbNullChar, lsNames) Then Exit Sub
            Dim lsSelected As New List(Of String)
            For Each oItem As Object In SelectedItems
                lsSelected.Add(CStr(oItem))
            Next
            BeginUpdate()
            Items.Clear()
            Items.AddRange(lsNames.ToArray())
            For Each sName As String In lsSelected
                If Items.Contains(sName) Then SetSelected(Items.IndexOf(sName), True)
            Next
            EndUpdate()
        End Sub

    End Class

    ' The folders from the root down to Path, then the folders inside Path, indented by depth.
    ' Double-clicking one makes it the Path; a new Path raises Change.
    Public Class DirListBox
        Inherits ListBox

        Private m_Path As String = Environment.CurrentDirectory
        Private ReadOnly m_Folders As New List(Of String)

        Public Event Change As EventHandler

        Public Property Path() As String
            Get
                Return m_Path
            End Get
            Set(ByVal value As String)
                If Not System.IO.Directory.Exists(value) Then Throw New System.IO.DirectoryNotFoundException("Path not found: " & value)
                Dim sNew As String = New System.IO.DirectoryInfo(value).FullName
                Dim bChanged As Boolean = sNew <> m_Path
                m_Path = sNew
                fp_Fill()
                If bChanged Then RaiseEvent Change(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub fp_Fill()
            Dim lsChain As New List(Of System.IO.DirectoryInfo)
            Dim oDir As New System.IO.DirectoryInfo(m_Path)
            Do While oDir IsNot Nothing
                lsChain.Insert(0, oDir)
                oDir = oDir.Parent
            Loop
            Dim sSubDirs() As String = System.IO.Directory.GetDirectories(m_Path)
            Array.Sort(sSubDirs, StringComparer.OrdinalIgnoreCase)
            BeginUpdate()
            Items.Clear()
            m_Folders.Clear()
            For i As Integer = 0 To lsChain.Count - 1
                m_Folders.Add(lsChain(i).FullName)
                Items.Add(Space(i * 2) & If(i = 0, lsChain(i).FullName, lsChain(i).Name))
            Next
            For Each sDir As String In sSubDirs
                m_Folders.Add(sDir)
                Items.Add(Space(lsChain.Count * 2) & System.IO.Path.GetFileName(sDir))
            Next
            SelectedIndex = lsChain.Count - 1
            EndUpdate()
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If SelectedIndex >= 0 Then Path = m_Folders(SelectedIndex)
        End Sub

    End Class

    ' The drives, the one holding the current folder selected; Drive is the selected one's root.
    Public Class DriveListBox
        Inherits ComboBox

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            If System.IO.Path.DirectorySeparatorChar = "/"c Then Items.Add("/")
            For Each oDrive As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
                If Not Items.Contains(oDrive.Name) Then Items.Add(oDrive.Name)
            Next
            ' The drive whose root is the longest start of the current folder.
            Dim sCurrent As String = Environment.CurrentDirectory
            For i As Integer = 0 To Items.Count - 1
                Dim sRoot As String = CStr(Items(i))
                If sCurrent.StartsWith(sRoot, StringComparison.OrdinalIgnoreCase) AndAlso (SelectedIndex < 0 OrElse sRoot.Length > CStr(SelectedItem).Length) Then
                    SelectedIndex = i
                End If
            Next
        End Sub

        Public ReadOnly Property Drive() As String
            Get
                Return CStr(SelectedItem)
            End Get
        End Property

    End Class

End Namespace
