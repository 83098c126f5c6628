Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Math
Imports SolroTix.SharedClass
Partial Public Class GlobalFunctions

#Region "Universal Menu"

    ''' <summary>
    ''' Remove All Blank Spaces
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub Mnu_RemoveAllSpaces_Click()
        ' Screen updating is off during the per-cell writes. It is turned back on after the Try,
        ' so it comes back even after a failure or a No answer.
        Globals.ThisAddIn.Application.ScreenUpdating = False


        Dim answer As System.Windows.Forms.DialogResult = MessageBox.Show("This Function remove's any blank spaces in the selected cells. Undo Operations is not Possible", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        Try

            If answer.Equals(System.Windows.Forms.DialogResult.Yes) Then

                StartPrB()

                Dim lrow As Integer
                Dim lCol As Integer
                Dim i As Integer
                Dim j As Integer
                Dim IStartoR As Integer
                Dim LStartoC As Long

                lrow = Globals.ThisAddIn.Application.Selection.Rows.Count
                lCol = Globals.ThisAddIn.Application.Selection.Columns.Count

                LStartoC = Globals.ThisAddIn.Application.ActiveCell.Column

                ' A whole-column selection reports 1048576 rows, the sheet's full height. The used
                ' range's last row is used instead so the loop stops at the end of the data.
                If lrow = 1048576 Then
                    lrow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1

                End If


                IStartoR = Globals.ThisAddIn.Application.ActiveCell.Row


                For i = 1 To lrow
                    For j = 1 To lCol
                        ' When the selection starts at row 1 and spans more rows, row 1 is treated
                        ' as a header. i jumps to 2, so row 2 is cleaned in this pass and the outer
                        ' Next moves on to row 3. A selection of row 1 alone is cleaned as it is.
                        If i = 1 And IStartoR = 1 AndAlso Globals.ThisAddIn.Application.Selection.Rows.Count > 1 Then
                            i = i + 1

                            With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                                ' A cell that fails to read or write is left as it is, and the
                                ' loop goes on to the next cell.
                                Try
                                    Globals.ThisAddIn.Application.Selection.Cells(i, j).Value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(i, j).Value)
                                Catch ex As Exception
                                End Try
                            End With
                        Else

                            With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                                Try
                                    Globals.ThisAddIn.Application.Selection.Cells(i, j).Value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(i, j).Value)
                                Catch ex As Exception
                                End Try
                            End With
                        End If
                    Next
                Next

                EndPrb()
            End If

        Catch ex As Exception
            ' The progress bar is closed on failure too.
            EndPrb()
        End Try

        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub


    ''' <summary>
    ''' Tag Even Number Rows
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub Mnu_TagEvenNumberRows_Click()

        ' Any error in this action is reported to the user in a message.
        Try
            LoadGlobalVariables()

            ' When CheckVal is 1 after LoadGlobalVariables, the action does nothing.
            If CheckVal = 1 Then

            Else

                CheckVal = 0


                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                    eCAAT_TagEvenNumberedRows()

                End If


            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Tag Odd Number Rows
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub Mnu_TagOddNumberRows_Click()
        Try
            LoadGlobalVariables()

            If CheckVal = 1 Then

            Else

                CheckVal = 0


                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                    eCAAT_TagOddNumberedRows()

                End If


            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clear Tags
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub Mnu_ClearTag_Click()

        Dim Tagstart As Integer
        Dim N As Short
        Dim m As Short
        Dim TagStOfCol As Long


        If TagResultValue = 1 Then

            m = 2
            'to get the last row
            Tagstart = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            'to start the column
            TagStOfCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            N = TagStOfCol + 1

            'to check there is a Tag
            If Globals.ThisAddIn.Application.ActiveSheet.cells(1, TagStOfCol).value = "Tag" Then
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, TagStOfCol).EntireColumn.delete()

            Else

            End If

            TagResultValue = 0

        Else

            m = 2

            'to get the last row
            Tagstart = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            'to start the column
            TagStOfCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            N = TagStOfCol + 1

            'to check there is a Tag
            If Globals.ThisAddIn.Application.ActiveSheet.cells(1, TagStOfCol).value = "Tag" Then
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, TagStOfCol).EntireColumn.delete()

            Else

            End If


            TagResultValue = 0


        End If

    End Sub

    ''' <summary>
    ''' Tag Selected Rows
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub Mnu_TagSelectedRows_Click()
        Try
            LoadGlobalVariables()

            If CheckVal = 1 Then

            Else

                CheckVal = 0


                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                    eCAAT_TagSelectedRows()

                End If


            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Delete Tags
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub Mnu_DeleteTag_Click()

        Dim rLastRow As Integer
        Dim N As Short
        Dim m As Short
        Dim TagStOfCol As Long

        If TagResultValue = 1 Then

            m = 2
            'to get the last row
            rLastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            'to start the column
            TagStOfCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            N = TagStOfCol + 1

            'to check there is a Tag
            If Globals.ThisAddIn.Application.ActiveSheet.cells(1, TagStOfCol).value = "Tag" Then

                ' Walk from the last used row up to row 1, so deleting a row never shifts a row
                ' that has not been checked yet. Row 1 holds the "Tag" header, not "+", so it is
                ' kept.
                While rLastRow > 0


                    If Globals.ThisAddIn.Application.ActiveSheet.cells(rLastRow, TagStOfCol).value = "+" Then

                        Globals.ThisAddIn.Application.ActiveSheet.cells(rLastRow, TagStOfCol).EntireRow.delete()

                    Else

                    End If

                    rLastRow = rLastRow - 1

                End While

            Else

            End If

        Else
            MessageBox.Show("No Rows Tagged to Delete", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TagResultValue = 0

        End If

    End Sub


    ''' <summary>
    ''' Copy Tags
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub Mnu_CopyTag_Click()

        Dim DR As System.Windows.Forms.DialogResult

        ' Copying needs TagResultValue = 1. Otherwise the user is told and the flag is reset to 0.
        If TagResultValue = 1 Then
            Dim Frmtag As New FrmTagSelectionSheet
            Frmtag.MoveOkay.Visible = False
            ' ShowDialog blocks until the sheet picker is closed.
            Frmtag.ShowDialog()
        Else
            DR = MessageBox.Show("No Rows are tagged", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TagResultValue = 0
        End If

    End Sub

#End Region

End Class
