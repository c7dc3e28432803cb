' Stand-in for the DriveListBox and DirListBox of the VB6 compatibility library
' (Microsoft.VisualBasic.Compatibility), which is not to be had on this machine.
' Only the members that Get Folder Size calls, written from its use of them.
Imports System.IO
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ' A drop-down list of the machine's drives, none chosen at first.
    Public Class DriveListBox
        Inherits ComboBox

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            For Each d As DriveInfo In DriveInfo.GetDrives()
                Items.Add(d.Name)
            Next
        End Sub

        ' The chosen drive's root folder.
        Public ReadOnly Property Drive() As String
            Get
                Return CStr(SelectedItem)
            End Get
        End Property
    End Class

    ' The folders above Path down to Path itself, then Path's subfolders.
    ' Double-clicking an entry makes it the new Path.
    Public Class DirListBox
        Inherits ListBox

        Private strPath As String
        Private subFolders As String() = {}
        Private entries As New List(Of String)

        Public Sub New()
            Path = Directory.GetCurrentDirectory()
        End Sub

        Public Property Path() As String
            Get
                Return strPath
            End Get
            Set(ByVal value As String)
                strPath = System.IO.Path.GetFullPath(value)
                subFolders = Directory.GetDirectories(strPath)
                Array.Sort(subFolders, StringComparer.Ordinal)
                entries.Clear()
                Dim folder As DirectoryInfo = New DirectoryInfo(strPath)
                While folder IsNot Nothing
                    entries.Insert(0, folder.FullName)
                    folder = folder.Parent
                End While
                Dim depth As Integer = entries.Count
                entries.AddRange(subFolders)
                Items.Clear()
                For i As Integer = 0 To entries.Count - 1
                    Dim name As String = System.IO.Path.GetFileName(entries(i))
                    If name = "" Then name = entries(i)
                    Items.Add(New String(" "c, 2 * Math.Min(i, depth)) & name)
                Next
            End Set
        End Property

        Public ReadOnly Property DirListCount() As Integer
            Get
                Return subFolders.Length
            End Get
        End Property

        ' Full path of subfolder i of Path.
        Public ReadOnly Property DirList(ByVal i As Integer) As String
            Get
                Return subFolders(i)
            End Get
        End Property

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            If SelectedIndex >= 0 Then Path = entries(SelectedIndex)
            MyBase.OnDoubleClick(e)
        End Sub
    End Class

End Namespace
