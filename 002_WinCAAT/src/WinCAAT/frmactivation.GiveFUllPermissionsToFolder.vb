Imports System.Security.Cryptography
Imports System.IO.File
Imports System.IO
Imports System.Drawing.Text
Imports Microsoft.Win32

Namespace WinCAAT
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This runs on each click in the box, not on each text change.
    ''' </summary>
    Private Sub txtGKClientName_TextChanged(sender As Object, e As EventArgs) Handles txtGKClientName.Click
        Call GenerateKey(gWinPwd, txtGKClientName.Text)
    End Sub

    Private Function GenerateKey(ByVal myKey As String, ByVal pClientName As String) As String
        Dim gk As String
        ' The client name is upper-cased first, so "Acme" and "ACME" give the same key.
        gk = EncryptJustMeBoth(myKey, pClientName.ToUpper.ToString)
        Return gk
    End Function

    ''' <summary>
    ''' Grants DomainUser full control of the folder at CurentPath. The rule is inherited by every
    ''' subfolder and file below it.
    ''' </summary>
    Public Shared Sub GiveFUllPermissionsToFolder(ByVal CurentPath As String, Optional ByVal DomainUser As String = "Everyone")
        Dim FolderPath As String = CurentPath
        Dim Account As String = DomainUser

        Dim myDirectoryInfo As DirectoryInfo = New DirectoryInfo(FolderPath)
        Dim myDirectorySecurity As System.Security.AccessControl.DirectorySecurity
        ' Only the Access section is read, so the write-back at the end replaces the DACL only.
        ' Owner and audit settings stay as they are.
        myDirectorySecurity = myDirectoryInfo.GetAccessControl(System.Security.AccessControl.AccessControlSections.Access)

        'Let's add the access control to the Account:
        Dim AccessRul As Integer = 0

        AccessRul = CInt(2032127)
        'FilesystemRights.FullControl
        Dim myFileSystemAccessRule As New System.Security.AccessControl.FileSystemAccessRule(Account,
        CType(AccessRul, System.Security.AccessControl.FileSystemRights),
            System.Security.AccessControl.InheritanceFlags.ContainerInherit Or System.Security.AccessControl.InheritanceFlags.ObjectInherit,
            System.Security.AccessControl.PropagationFlags.None,
            System.Security.AccessControl.AccessControlType.Allow)

        ' SetAccessRule then replaces any existing Allow rules for the account with this one, so
        ' the account ends with a single full-control entry.
        myDirectorySecurity.AddAccessRule(myFileSystemAccessRule)
        myDirectorySecurity.SetAccessRule(myFileSystemAccessRule)
        ' Nothing changes on disk before this call. It throws if the caller may not change the
        ' folder's permissions.
        myDirectoryInfo.SetAccessControl(myDirectorySecurity)
    End Sub

End Class
End Namespace
