' Capitalises the start of each period-separated sentence in every cell of the current Excel
' selection, then trims trailing whitespace from the same cells; a separate routine grants full
' control on a folder. SentenceCase makes two passes over the selection, reading and writing cells
' through Selection.Cells with 1-based row and column offsets. Both passes cut a whole-column
' selection down to the sheet's used rows. The first pass ignores errors cell by cell, while the
' second stops at its first error and calls GlobalVariable1.EndPrb.
Option Compare Text

Partial Public Class GlobalFunctions
    Public Shared Sub SentenceCase()
        Dim NumOfRows As Integer
        Dim NumOfCols As Integer
        Dim CurentRow As Integer
        Dim CurrentColumn As Integer
        Dim Reply As Integer
        ' Rows.Count of a whole-column selection is the sheet's full 1048576 rows, so below it is
        ' cut to the last used row; a used range starting at row 3 with 10 rows gives 3 + 10 - 1 =
        ' 12.
        NumOfRows = CInt(Globals.ThisAddIn.Application.Selection.Rows.Count)
        NumOfCols = CInt(Globals.ThisAddIn.Application.Selection.Columns.Count)
        Dim CurentCol As Long = Globals.ThisAddIn.Application.ActiveCell.Column
        If NumOfRows = 1048576 Then
            NumOfRows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
        End If
        ' Reply holds the active cell's row, and when it is 1 the first pass treats row 1 as a
        ' header and skips it.
        Reply = Globals.ThisAddIn.Application.ActiveCell.Row
        For CurentRow = 1 To NumOfRows
            For CurrentColumn = 1 To NumOfCols
                If CurentRow = 1 And Reply = 1 Then
                    ' Raising the row counter inside the column loop sends this and later columns
                    ' of the pass to row 2, so row 1 is left unchanged and the outer Next
                    ' continues at row 3.
                    CurentRow = CurentRow + 1
                    Dim Balance = Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn)
                    Try
                        ' An empty cell has no value, so ToString throws and the empty Catch
                        ' leaves that cell as it was.
                        If Not Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn).value.ToString Is System.DBNull.Value Or Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn).value.ToString <> Nothing Then
                            dim parts = Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn).value.ToString.Split(".")
                            dim result As String = Nothing
                            for i = 0 to parts.Length-1
                                if parts(i) <> "" Then
                                    ' Each non-empty piece is trimmed, its first letter
                                    ' upper-cased and a period appended, so "hello world. good
                                    ' day" becomes "Hello world.Good day." with no space after the
                                    ' inner period; a value made only of periods leaves result
                                    ' Nothing, which is written back.
                                    result=result+UCase(Left(parts(i).Trim, 1)) & Mid(parts(i).Trim, 2, parts(i).Trim.Length)+"."
                                End If
                            Next
                            Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn).value = result
                        End If
                    Catch ex As Exception
                    End Try
                    Balance = Nothing
                Else
                    Dim Balance As Object = Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn)
                    Try
                        If Not Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn).value.ToString Is System.DBNull.Value Or Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn).value.ToString <> Nothing Then
                            dim parts = Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn).value.ToString.Split(".")
                            dim result As String = Nothing
                            for i = 0 to parts.Length-1
                                if parts(i) <> "" Then
                                    result=result+UCase(Left(parts(i).Trim, 1)) & Mid(parts(i).Trim, 2, parts(i).Trim.Length)+"."
                                End If
                            Next
                            Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn).value = result
                        End If
                    Catch ex As Exception
                    End Try
                    Balance = Nothing
                End If
            Next
        Next
        Try
            ' Reply becomes 0 here, so the header check in this pass never matches and row 1 is
            ' trimmed along with the rest.
            Reply = Nothing
            NumOfRows = Nothing
            NumOfCols = Nothing
            CurentRow = Nothing
            CurrentColumn = Nothing
            ' The selection size is read again, and the whole-column limit is applied the same way
            ' as in the first pass.
            NumOfRows = Globals.ThisAddIn.Application.Selection.Rows.Count
            NumOfCols = Globals.ThisAddIn.Application.Selection.Columns.Count
            If NumOfRows = 1048576 Then
                NumOfRows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            Dim s As String
            For CurentRow = 1 To NumOfRows
                For CurrentColumn = 1 To NumOfCols
                    If CurentRow = 1 And Reply = 1 Then
                        CurentRow = CurentRow + 1
                        Dim Balance = Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn)
                        s = Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn).Value
                        ' Under text comparison an empty string equals Nothing, so both blank and
                        ' empty-text cells are skipped.
                        If s = Nothing Then
                        Else
                            s = s.TrimEnd(" ")
                            ' The first call strips only trailing spaces, and this call strips any
                            ' trailing whitespace that remains, such as tabs or line breaks.
                            s = s.TrimEnd()
                            Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn).Value = s
                        End If
                        Balance = Nothing
                    Else
                        Dim Balance = Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn)
                        s = Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn).Value
                        If s = Nothing Then
                        Else
                            s = s.TrimEnd(" ")
                            s = s.TrimEnd()
                            Globals.ThisAddIn.Application.Selection.Cells(CurentRow, CurrentColumn).Value = s
                        End If
                        Balance = Nothing
                    End If
                Next
            Next
        Catch ex As Exception
            GlobalVariable1.EndPrb()
        End Try
    End Sub
    ''' <summary>
    ''' Grants DomainUser (Everyone when omitted) an Allow FullControl rule that the folder's
    ''' subfolders and files inherit; a missing folder makes GetAccessControl throw, and no
    ''' exception is caught here.
    ''' </summary>
    Public Shared Sub GiveFUllPermissionsToFolder(ByVal CurentPath As String, Optional ByVal DomainUser As String = "Everyone")
        Dim FolderPath As String = CurentPath
        Dim PermissionThatYouWantToSet As String = DomainUser
        Dim DirInfo = New System.IO.DirectoryInfo(FolderPath)
        ' Only the access section is read, so the write below changes access rules and leaves
        ' owner and audit settings alone.
        Dim FolderSecurity = DirInfo.GetAccessControl(System.Security.AccessControl.AccessControlSections.Access)
        Dim FolderAccessRight As Integer = 0
        FolderAccessRight = CInt(System.Security.AccessControl.FileSystemRights.FullControl)
        Dim SecurityAccessRule = New System.Security.AccessControl.FileSystemAccessRule(PermissionThatYouWantToSet,
            CType(FolderAccessRight, System.Security.AccessControl.FileSystemRights),
            System.Security.AccessControl.InheritanceFlags.ContainerInherit Or System.Security.AccessControl.InheritanceFlags.ObjectInherit,
            System.Security.AccessControl.PropagationFlags.None, System.Security.AccessControl.AccessControlType.Allow)
        FolderSecurity.AddAccessRule(SecurityAccessRule)
        ' SetAccessRule replaces the identity's existing Allow rules with this one, so after both
        ' calls the identity holds a single rule.
        FolderSecurity.SetAccessRule(SecurityAccessRule)
        ' Nothing on disk changes until this call writes the modified access list back to the
        ' folder.
        DirInfo.SetAccessControl(FolderSecurity)
    End Sub
End Class
