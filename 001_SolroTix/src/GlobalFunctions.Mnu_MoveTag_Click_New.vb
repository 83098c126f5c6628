' Handles three tag commands for an Excel add-in; the move and delete commands act only when the
' shared TagResultValue flag is 1. The move command reads the table named by tabname through
' GetContentFromDB123, splitting rows tagged '+' from rows with a null tag, and writes each set to
' its own new worksheet with a header row of field names. Delete and clear work directly on the
' active sheet and treat its last used column as the Tag column when row 1 there reads Tag. Option
' Compare Text makes those string comparisons case-insensitive, so "TAG" also matches.
Option Compare Text

Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Win32
Imports System.IO
Imports Microsoft.Office.Interop.Access
Imports Microsoft.Office.Interop.Access.Dao
Imports Microsoft.Office.Core
Imports Microsoft.VisualStudio.Tools.Applications.Runtime

Partial Public Class GlobalFunctions

#Region " TAG MODULES"

    Public Shared Sub Mnu_MoveTag_Click_New()
        Try
            LoadGlobalVariables()
            ' A CheckVal of 1 skips the sheet-count check. Any exception in this setup block is
            ' swallowed, so control still reaches the tag check below.
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("No sheet available to move the Tag.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            End If
        Catch ex As Exception

        End Try
        If TagResultValue = 1 Then
            Dim rsGetCursor As Object = Nothing
            Dim rnstr As Object = Nothing
            Try
                ' This Return runs inside the Try, so the Finally block still runs, but the usage
                ' count at the end of the branch is not updated.
                If gCFOrderFields.Contains("Tag") = False Then
                    Dim ts_result As DialogResult = MessageBox.Show("No Rows are tagged", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    TagResultValue = 0
                    Return
                End If
                System.Windows.Forms.Application.DoEvents()
                ' Only '+' counts as tagged and only a null tag counts as untagged; rows holding
                ' any other tag value go to neither sheet.
                Dim strQuery As String = "select * FROM [" & tabname & "] where tag='+' "
                rsGetCursor = GetContentFromDB123(s, strQuery)
                Dim Unstr = "Select * from [" & tabname & "] where tag Is Null"
                rnstr = GetContentFromDB123(s, Unstr)
                ' An ADO recordset that is at both BOF and EOF holds no rows, so no sheet is added
                ' for it.
                If rnstr.BOF And rnstr.EOF Then
                    MessageBox.Show("No Records met the Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Worksheets.Add makes the new sheet active, which is why the following lines
                    ' write through ActiveSheet.
                    Dim mNewSheet As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                    Dim UntaggedSheet As String = ListOfSheetNames("UnTaggedRow")
                    Try
                        ' If the rename fails, for example on a clashing name, the sheet keeps
                        ' Excel's default name and the move goes on.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = UntaggedSheet
                    Catch

                    End Try
                    Dim columnNameRange As Object = rnstr.Fields.Count
                    For i As Object = 1 To columnNameRange
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = rnstr.Fields(i - 1).Name
                    Next
                    ' Takes the major version before the first dot. For "16.0", InStr finds the
                    ' dot at 3, Mid gives "16", and 16 > 8 copies the rows. At 8 or below, only
                    ' the header row is written.
                    If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", CompareMethod.Text) - 1)) > 8 Then
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(rnstr)
                        Catch ex As Exception
                            MessageBox.Show("Operation is not Valid ! Same File Opened in Read Only", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    End If
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                End If
                If rsGetCursor.BOF And rsGetCursor.EOF Then
                    MessageBox.Show("No Records met the Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Dim mNewSheet As Object
                    With objExcel.ActiveWorkbook.Worksheets
                        ' The tagged sheet goes after the current active sheet. That is the
                        ' untagged sheet when one was added, or otherwise whatever sheet was
                        ' active.
                        mNewSheet = .Add(After:=objWorkBook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                    End With
                    Dim TaggedSheet As String = ListOfSheetNames("TaggedRow")
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = TaggedSheet
                    Catch

                    End Try
                    ' The field count comes from the untagged recordset. Both queries select every
                    ' column of the same table, so the counts match.
                    Dim NoOfFields As Object = rnstr.Fields.Count
                    For i As Object = 1 To NoOfFields
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = rsGetCursor.Fields(i - 1).Name
                    Next
                    If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", CompareMethod.Text) - 1)) > 8 Then
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(rsGetCursor)
                        Catch ex As Exception
                            MessageBox.Show("File Opened in Read Only Mode", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    Else
                    End If
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                End If
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Catch ex As Exception
                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Finally
                ' A query that failed leaves its recordset unopened, and Close on it would raise.
                If rnstr IsNot Nothing AndAlso rnstr.State = 1 Then rnstr.Close()
                If rsGetCursor IsNot Nothing AndAlso rsGetCursor.State = 1 Then rsGetCursor.Close()
            End Try
            ' The usage count is updated even when neither query returned rows, but not after the
            ' early return for a missing Tag field.
            eCAAT_UpdateMostUsedFunctions("Move Tag")
        Else
            Dim ts_result As DialogResult = MessageBox.Show("No Rows are tagged", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TagResultValue = 0
        End If
    End Sub
    Public Shared Sub Mnu_DeleteTag_Click_New()
        UndoFileLocation = Nothing
        Dim RowIter As Integer
        If TagResultValue = 1 Then
            Dim ColIter As Short = 2
            ' UsedRange counts are used as absolute row and column numbers, so the loop assumes
            ' the data starts in A1.
            RowIter = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            Dim colCountIter As Short
            Dim RowCountIter As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            colCountIter = RowCountIter + 1
            ' The header in the last used column must read Tag; otherwise nothing is deleted, yet
            ' usage is still recorded.
            If Globals.ThisAddIn.Application.ActiveSheet.cells(1, RowCountIter).value = "Tag" Then
                ' The loop walks from the bottom row up, so deleting a row only shifts rows that
                ' were already checked. With tags in rows 3 and 4 of 5, row 4 goes first, then row
                ' 3. The header row never matches "+", so it is kept.
                While RowIter > 0
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(RowIter, RowCountIter).value = "+" Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(RowIter, RowCountIter).EntireRow.delete
                    End If
                    RowIter = RowIter - 1
                End While
            End If
            eCAAT_UpdateMostUsedFunctions("Delete Tag")
        Else
            MessageBox.Show("No Rows Tagged to Delete", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TagResultValue = 0
        End If

    End Sub
    ''' <summary>
    ''' Both branches remove a trailing Tag column and reset TagResultValue.
    ''' </summary>
    Public Shared Sub Mnu_ClearTag_Click_New()
        UndoFileLocation = Nothing
        If TagResultValue = 1 Then
            Dim RowIter As Integer
            Dim ColIter As Short = 2
            RowIter = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim colCountIter As Short
            Dim RowCountIter As Long
            RowCountIter = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            colCountIter = RowCountIter + 1
            ' Only the rightmost used column is checked, so a Tag column anywhere else is left in
            ' place.
            If Globals.ThisAddIn.Application.ActiveSheet.cells(1, RowCountIter).value = "Tag" Then
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, RowCountIter).EntireColumn.delete
            End If
            TagResultValue = 0
        Else
            Dim RowIter As Integer
            Dim ColIter As Short = 2
            RowIter = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim colCountIter As Short
            Dim RowCountIter As Long
            RowCountIter = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            colCountIter = RowCountIter + 1
            If Globals.ThisAddIn.Application.ActiveSheet.cells(1, RowCountIter).value = "Tag" Then
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, RowCountIter).EntireColumn.delete
            End If
            TagResultValue = 0
        End If
        ' Unlike delete, clear records its use whatever the flag was, because both branches run.
        eCAAT_UpdateMostUsedFunctions("Clear Tag")
    End Sub

#End Region

End Class
