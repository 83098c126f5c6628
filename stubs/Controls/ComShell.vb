' Stand-in for the Windows Shell COM object (ProgId "Shell.Application", interop namespace Shell32) as used to
' unzip a file: Shell.NameSpace(path), Folder.Items, Folder.CopyHere(items[, options]). A .zip file is opened as
' a folder through System.IO.Compression; other items are copied as files/directories.
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices

Namespace Shell32

    <ComVisible(True), ProgId("Shell.Application")>
    Public Class Shell
        ' Returns the folder (a directory or a .zip file) at the path, or Nothing when there is none.
        Public Function [NameSpace](vDir As Object) As Folder
            Dim path = Convert.ToString(vDir)
            If Directory.Exists(path) Then Return New Folder(path, Nothing)
            If File.Exists(path) AndAlso path.EndsWith(".zip", StringComparison.OrdinalIgnoreCase) Then Return New Folder(path, "")
            Return Nothing
        End Function
    End Class

    <ComVisible(True)>
    Public Class Folder
        Friend ReadOnly FullPath As String
        Friend ReadOnly ZipPrefix As String     ' Nothing for a directory; the entry prefix inside a .zip otherwise

        Friend Sub New(path As String, zipPrefix As String)
            FullPath = path
            Me.ZipPrefix = zipPrefix
        End Sub

        Public ReadOnly Property Title As String
            Get
                Return If(ZipPrefix Is Nothing OrElse ZipPrefix = "", IO.Path.GetFileName(FullPath), ZipPrefix.TrimEnd("/"c))
            End Get
        End Property

        Public Function Items() As FolderItems
            Dim list As New List(Of FolderItem)
            If ZipPrefix Is Nothing Then
                For Each d In Directory.GetDirectories(FullPath)
                    list.Add(New FolderItem(d, Nothing, True))
                Next
                For Each f In Directory.GetFiles(FullPath)
                    list.Add(New FolderItem(f, Nothing, False))
                Next
            Else
                Using zip = ZipFile.OpenRead(FullPath)
                    Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                    For Each entry In zip.Entries
                        Dim name = entry.FullName.Replace("\"c, "/"c)
                        If Not name.StartsWith(ZipPrefix, StringComparison.OrdinalIgnoreCase) OrElse name.Length = ZipPrefix.Length Then Continue For
                        Dim rest = name.Substring(ZipPrefix.Length)
                        Dim slash = rest.IndexOf("/"c)
                        Dim first = If(slash < 0, rest, rest.Substring(0, slash + 1))
                        If seen.Add(first) Then list.Add(New FolderItem(FullPath, ZipPrefix & first, slash >= 0))
                    Next
                End Using
            End If
            Return New FolderItems(list)
        End Function

        ' Copies the items (FolderItems, a FolderItem or a path) into this folder, replacing files of the same name.
        ' vOptions (the shell's dialog flags) change nothing here: no dialog is shown.
        Public Sub CopyHere(vItem As Object, Optional vOptions As Object = Nothing)
            If ZipPrefix IsNot Nothing Then Throw New NotSupportedException("Copying into a .zip folder is not supported.")
            Dim items As IEnumerable(Of FolderItem)
            If TypeOf vItem Is FolderItems Then
                items = DirectCast(vItem, FolderItems).List
            ElseIf TypeOf vItem Is FolderItem Then
                items = {DirectCast(vItem, FolderItem)}
            Else
                Dim p = Convert.ToString(vItem)
                items = {New FolderItem(p, Nothing, Directory.Exists(p))}
            End If
            For Each it In items
                it.CopyTo(FullPath)
            Next
        End Sub
    End Class

    <ComVisible(True)>
    Public Class FolderItems
        Implements IEnumerable

        Friend ReadOnly List As List(Of FolderItem)

        Friend Sub New(list As List(Of FolderItem))
            Me.List = list
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function Item(Optional index As Object = 0) As FolderItem
            Return List(CInt(index))
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    <ComVisible(True)>
    Public Class FolderItem
        Private ReadOnly _path As String
        Private ReadOnly _entry As String       ' entry name inside the .zip at _path, or Nothing

        Friend Sub New(path As String, entry As String, isFolder As Boolean)
            _path = path
            _entry = entry
            Me.IsFolder = isFolder
        End Sub

        Public ReadOnly Property IsFolder As Boolean

        Public ReadOnly Property Name As String
            Get
                Return If(_entry Is Nothing, IO.Path.GetFileName(_path), _entry.TrimEnd("/"c).Split("/"c).Last())
            End Get
        End Property

        Public ReadOnly Property Path As String
            Get
                Return If(_entry Is Nothing, _path, IO.Path.Combine(_path, _entry))
            End Get
        End Property

        Friend Sub CopyTo(destination As String)
            If _entry Is Nothing Then
                If IsFolder Then
                    CopyDirectory(_path, IO.Path.Combine(destination, Name))
                Else
                    File.Copy(_path, IO.Path.Combine(destination, Name), True)
                End If
                Return
            End If
            Dim baseLength = _entry.Length - Name.Length - If(IsFolder, 1, 0)
            Using zip = ZipFile.OpenRead(_path)
                For Each e In zip.Entries
                    Dim n = e.FullName.Replace("\"c, "/"c)
                    If Not (n.Equals(_entry, StringComparison.OrdinalIgnoreCase) OrElse
                            (IsFolder AndAlso n.StartsWith(_entry, StringComparison.OrdinalIgnoreCase))) Then Continue For
                    Dim target = IO.Path.Combine(destination, n.Substring(baseLength).Replace("/"c, IO.Path.DirectorySeparatorChar))
                    If n.EndsWith("/") Then
                        Directory.CreateDirectory(target)
                    Else
                        Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
                        e.ExtractToFile(target, True)
                    End If
                Next
            End Using
        End Sub

        Private Shared Sub CopyDirectory(source As String, target As String)
            Directory.CreateDirectory(target)
            For Each f In Directory.GetFiles(source)
                File.Copy(f, IO.Path.Combine(target, IO.Path.GetFileName(f)), True)
            Next
            For Each d In Directory.GetDirectories(source)
                CopyDirectory(d, IO.Path.Combine(target, IO.Path.GetFileName(d)))
            Next
        End Sub
    End Class

End Namespace
