' Scans Excel cells for error values and lists each hit's address and error label in the
' DGV_ErrorCells grid. The scan covers either the active sheet's used range or every block of the
' current selection. Clicking or keying through grid rows selects the listed cell back in Excel,
' so the grid's first column must hold an address that Range can parse. The extract button copies
' the grid through the clipboard onto a newly added worksheet, with headers in row 1 and data from
' row 2, then formats that sheet. The help and tip buttons pick a help file from global state
' flags or open a separate tip form.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop

Public Class Frm_FindErrorCells

    ''' <summary>
    ''' The grid is rebuilt from scratch on each click. The progress bar is started before the scan
    ''' and ended on both the normal and the failed exit, so it is not left running.
    ''' </summary>
    Private Sub Btn_Find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Find.Click
        Try
            'Create Variables
            Dim iRowsCount As Integer = 0
            Dim iColCount As Integer = 0

            DGV_ErrorCells.Rows.Clear()
            STartProgressBar()
            If Rb_EntireSheet.Checked = True Then


                'Find Entire Worksheet Used Range
                Try
                    iRowsCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count 'Count of Rows
                    iColCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count 'Count of Columns

                    ' Each cell's value is turned into a string and compared with seven fixed
                    ' codes. Each code is paired in the code with the label written to column 1,
                    ' and a cell matching none of them adds no row.
                    For Each objItem In Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                        ' Empty cells have a Nothing value, so ToString throws; this inner Try
                        ' skips that cell and carries on with the scan instead of ending it.
                        Try
                            If objItem.Value.ToString = "-2146826281" Then
                                DGV_ErrorCells.Rows.Add()
                                ' Address gives the absolute form, such as $B$4, which the grid's
                                ' click and key handlers later pass back to Range.
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objItem.Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#DIV/0!"


                            ElseIf objItem.value.ToString = "-2146826246" Then
                                DGV_ErrorCells.Rows.Add()
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objItem.Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#N/A"

                            ElseIf objItem.value.ToString = "-2146826259" Then
                                DGV_ErrorCells.Rows.Add()
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objItem.Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#NAME?"

                            ElseIf objItem.value.ToString = "-2146826288" Then
                                DGV_ErrorCells.Rows.Add()
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objItem.Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#NULL!"

                            ElseIf objItem.value.ToString = "-2146826252" Then
                                DGV_ErrorCells.Rows.Add()
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objItem.Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#NUM!"

                            ElseIf objItem.value.ToString = "-2146826265" Then
                                DGV_ErrorCells.Rows.Add()
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objItem.Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#REF!"

                            ElseIf objItem.value.ToString = "-2146826273" Then
                                DGV_ErrorCells.Rows.Add()
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objItem.Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#VALUE!"

                            End If
                        Catch ex As Exception

                        End Try
                    Next

                Catch ex As Exception


                End Try

            ElseIf Rb_SelectedRange.Checked = True Then

                'Find Selected Range Used Range
                ' Each separate block of the selection is scanned in turn.
                For Each objArea As Object In Globals.ThisAddIn.Application.Selection.Areas
                ' Counts are taken per area, so selecting A1:B2 plus D5 scans 2×2 cells and then
                ' 1×1 cell, not the rectangle that spans both.
                iRowsCount = objArea.Rows.Count 'Count of Rows
                iColCount = objArea.Columns.Count 'Count of Columns

                ' Cells(r, c) is relative to the block's top-left cell, so r and c run from 1
                ' and not from sheet coordinates.
                For r = 1 To iRowsCount
                    For c = 1 To iColCount
                        Try
                            ' These are the same seven code-to-label pairs as in the used-range
                            ' branch, so any change to the labels must be made in both branches.
                            If objArea.Cells(r, c).value.ToString = "-2146826281" Then
                                DGV_ErrorCells.Rows.Add()
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objArea.Cells(r, c).Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#DIV/0!"

                            ElseIf objArea.Cells(r, c).value.ToString = "-2146826246" Then
                                DGV_ErrorCells.Rows.Add()
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objArea.Cells(r, c).Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#N/A"

                            ElseIf objArea.Cells(r, c).value.ToString = "-2146826259" Then
                                DGV_ErrorCells.Rows.Add()
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objArea.Cells(r, c).Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#NAME?"

                            ElseIf objArea.Cells(r, c).value.ToString = "-2146826288" Then
                                DGV_ErrorCells.Rows.Add()
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objArea.Cells(r, c).Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#NULL!"

                            ElseIf objArea.Cells(r, c).value.ToString = "-2146826252" Then
                                DGV_ErrorCells.Rows.Add()
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objArea.Cells(r, c).Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#NUM!"

                            ElseIf objArea.Cells(r, c).value.ToString = "-2146826265" Then
                                DGV_ErrorCells.Rows.Add()
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objArea.Cells(r, c).Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#REF!"

                            ElseIf objArea.Cells(r, c).value.ToString = "-2146826273" Then
                                DGV_ErrorCells.Rows.Add()
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(0).Value = objArea.Cells(r, c).Address
                                DGV_ErrorCells.Rows.Item(DGV_ErrorCells.RowCount - 1).Cells(1).Value = "#VALUE!"

                            End If
                        Catch ex As Exception

                        End Try
                    Next
                Next
                Next

            End If
            EndProgressBar()
        Catch ex As Exception
            EndProgressBar()
        End Try
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The help file and topic are chosen by the global state flags, checking the BI flag before
    ''' the TS flag; with neither flag set it falls back to gReHelpFile.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click

        If obriVo_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, ("Find_Error_Cells.html"))
        ElseIf obriVo_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, ("FindErrorCells.html"))
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, ("ErrorCells.html"))
        End If

    End Sub

    ''' <summary>
    ''' Selects in Excel the cell whose address is stored in column 0 of the current row. If there
    ''' is no current cell or that value is empty, the exception is caught and nothing is selected.
    ''' </summary>
    Private Sub DGV_ErrorCells_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_ErrorCells.CellClick
        Try
            Dim iIndex As Integer
            Dim iAddress As String

            iIndex = DGV_ErrorCells.CurrentCell.RowIndex
            iAddress = DGV_ErrorCells.Rows.Item(iIndex).Cells(0).Value.ToString
            Globals.ThisAddIn.Application.Range(iAddress).Select()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Exits with a message when the grid is empty, before any worksheet has been added.
    ''' </summary>
    Private Sub Btn_Extract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Extract.Click

        If DGV_ErrorCells.RowCount = 0 Then

            MessageBox.Show("No Records available", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        ' The second argument of Worksheets.Add is the After position, so the new sheet lands
        ' right after the active sheet and becomes active. Everything below writes through
        ' ActiveSheet and relies on that.
        Dim wSheet2 As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
        Dim sheetName As String = "ErrorCell_Extract"
        Dim wSheet As Object

        Try

            ' The name comes from GlobalVariable1.ListOfSheetNames. If that call or the rename
            ' fails, the sheet keeps Excel's default name and extraction continues.
            Dim SheetName1 As String = GlobalVariable1.ListOfSheetNames(sheetName)

            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName1

        Catch ex As Exception

        End Try

        Dim iRow As Integer

        ' Header texts go into row 1, one per grid column, which is why the pasted data must start
        ' at row 2.
        For iRow = 0 To DGV_ErrorCells.Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, iRow + 1) = DGV_ErrorCells.Columns(iRow).HeaderText
        Next
        wSheet = Globals.ThisAddIn.Application.ActiveSheet
        Dim oMissing2 As Object = System.Reflection.Missing.Value

        With wSheet
            .Range("A1", oMissing2).EntireRow.Font.Bold = True

            ' Copying without header text keeps the headers from being pasted a second time over
            ' row 2.
            DGV_ErrorCells.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

            ' SelectAll is needed because GetClipboardContent copies only the selected grid cells.
            DGV_ErrorCells.SelectAll()
            'Copy to the clipboard
            Dim dataObj As DataObject = DGV_ErrorCells.GetClipboardContent()

            Dim result As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)

            Clipboard.SetText(result, TextDataFormat.UnicodeText)

            ' The target block is sized from the grid. With 2 columns and 5 rows,
            ' ConvertToLetter(2) gives B and the address is A2:B6.
            Dim stAddress As String = "A2:" & ConvertToLetter(DGV_ErrorCells.ColumnCount) & CStr(DGV_ErrorCells.RowCount + 1)

            .Range(stAddress, oMissing2).Select()
            .Paste()
            Clipboard.Clear()
        End With

        ' Releases the COM reference held in wSheet. The lines after this fetch ActiveSheet again
        ' rather than reuse that variable.
        releaseObject1(wSheet)

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        ' Selecting row 2 before setting FreezePanes freezes the rows above it, so the header row
        ' stays in view while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Me.Close()

    End Sub

    'Convert column Number to alphabet
    Private Function ConvertToLetter(ByVal num As Integer) As String

        ' Shifts to a zero-based index. 1 becomes 0, giving A; 27 becomes 26, which the last
        ' Return turns into Chr(64+1) & Chr(65+0) = "AA".
        num = num - 1

        'If input is invalid, return a hyphen
        If num < 0 Or num >= 702 Then
            ' Only one- and two-letter names are produced. 702 maps to 701, giving "ZZ", while 703
            ' and above, and 0 or negatives, return "-".
            Return "-"
        End If

        'If it's 0 to 25, return a single letter
        If num < 26 Then
            Return Chr(65 + num)
        End If

        'Handles column 26 (AA) and beyond
        Return Chr(64 + num \ 26) & Chr(65 + num Mod 26)

    End Function

    ''' <summary>
    ''' Releases a COM wrapper. Setting obj to Nothing affects only this ByVal parameter, and
    ''' GC.Collect runs in Finally whether or not the release succeeded.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' KeyDown fires before the grid moves its current cell, so this selects the address of the row
    ''' being left. The KeyUp handler below then selects the row the key moved to.
    ''' </summary>
    Private Sub DGV_ErrorCells_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV_ErrorCells.KeyDown
        Try
            Dim iIndex As Integer
            Dim iAddress As String

            iIndex = DGV_ErrorCells.CurrentCell.RowIndex
            iAddress = DGV_ErrorCells.Rows.Item(iIndex).Cells(0).Value.ToString
            Globals.ThisAddIn.Application.Range(iAddress).Select()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This repeats the click handler's lookup, so arrowing through the grid keeps Excel's
    ''' selection on the listed cell.
    ''' </summary>
    Private Sub DGV_ErrorCells_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV_ErrorCells.KeyUp

        Try
            Dim iIndex As Integer
            Dim iAddress As String

            iIndex = DGV_ErrorCells.CurrentCell.RowIndex
            iAddress = DGV_ErrorCells.Rows.Item(iIndex).Cells(0).Value.ToString
            Globals.ThisAddIn.Application.Range(iAddress).Select()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every branch assigns the same text to the shared QuickTip value.
    ''' </summary>
    Private Sub Frm_FindErrorCells_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If obriVo_BI_SelectState = True Then
            QuickTip = "Find Error Cells"
        ElseIf obriVo_TS_SelectState = True Then
            QuickTip = "Find Error Cells"
        Else
            QuickTip = "Find Error Cells"
        End If
    End Sub

    ''' <summary>
    ''' Using disposes the tip form once its modal dialog closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using objfrmDataApplication As Frm_TipOftheDay = New Frm_TipOftheDay()
            objfrmDataApplication.ShowDialog()
        End Using
    End Sub
End Class
