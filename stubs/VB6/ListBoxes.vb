' Stand-in for the VB6 compatibility list boxes (Microsoft.VisualBasic.Compatibility.VB6), which are
' not on this machine. They list this machine's real drives, folders and files; only the members
' that Viewer uses are here, the rest comes from ComboBox and ListBox.
Imports System.IO

Public Class DriveListBox
    Inherits ComboBox

    Public Sub New()
        DropDownStyle = ComboBoxStyle.DropDownList
        For Each d In DriveInfo.GetDrives() : Items.Add(d.Name) : Next
        If Items.Count > 0 Then SelectedIndex = 0
    End Sub

    Public ReadOnly Property Drive As String
        Get
            Return CStr(SelectedItem)
        End Get
    End Property
End Class

''' <summary>The parent ("..") and the subfolders of Path; a double-click on one makes it the Path.</summary>
Public Class DirListBox
    Inherits ListBox

    Public Event Change(ByVal sender As Object, ByVal e As EventArgs)
    Private mPath As String

    Public Sub New()
        Path = Directory.GetCurrentDirectory()
    End Sub

    Public Property Path As String
        Get
            Return mPath
        End Get
        Set(ByVal value As String)
            value = IO.Path.GetFullPath(value)
            Dim dirs = Directory.GetDirectories(value)
            Array.Sort(dirs)
            mPath = value
            Items.Clear()
            If Directory.GetParent(value) IsNot Nothing Then Items.Add("..")
            For Each d In dirs : Items.Add(IO.Path.GetFileName(d)) : Next
            RaiseEvent Change(Me, EventArgs.Empty)
        End Set
    End Property

    Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
        If SelectedItem IsNot Nothing Then Path = IO.Path.Combine(mPath, CStr(SelectedItem))
        MyBase.OnDoubleClick(e)
    End Sub
End Class

''' <summary>The files of Path that match Pattern (several patterns split by ";").</summary>
Public Class FileListBox
    Inherits ListBox

    Private mPath As String = Directory.GetCurrentDirectory()
    Private mPattern As String = "*.*"
    Private refilling As Boolean

    Public Property Path As String
        Get
            Return mPath
        End Get
        Set(ByVal value As String)
            mPath = value
            Refill()
        End Set
    End Property

    Public Property Pattern As String
        Get
            Return mPattern
        End Get
        Set(ByVal value As String)
            mPattern = value
            Refill()
        End Set
    End Property

    Public ReadOnly Property FileName As String
        Get
            Return CStr(SelectedItem)
        End Get
    End Property

    Private Sub Refill()
        Dim names As New SortedSet(Of String)
        For Each p In mPattern.Split(";"c)
            For Each f In Directory.GetFiles(mPath, p.Trim()) : names.Add(IO.Path.GetFileName(f)) : Next
        Next
        refilling = True
        Items.Clear()
        For Each n In names : Items.Add(n) : Next
        refilling = False
    End Sub

    ''' <summary>Refilling the list is no choice of a file.</summary>
    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        If Not refilling Then MyBase.OnSelectedIndexChanged(e)
    End Sub
End Class
