' Lets the user pick worksheets in the running Excel instance and scans each formula cell in their
' used ranges. Flagged cells go into DGV_ErrorCells as sheet name, formula and address. Clicking
' or moving through that grid jumps Excel to the listed cell, and Btn_ExcelView_Click copies the
' grid through the clipboard onto a new worksheet with a header row, frozen panes and in-workbook
' hyperlinks. The column order (0 sheet, 1 formula, 2 address) is shared by the scan, the
' navigation handlers and the export, so they must change together. Option Compare Text makes the
' '=' test in the scan a text comparison, and most Excel failures are caught and ignored, so a
' failing cell or sheet is skipped without notice.
Option Compare Text
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.ComponentModel
Imports ExpandableGridView
''' <summary>
''' All working state lives in the checked list, the result grid and the Excel application reached
''' through Globals.ThisAddIn.Application.
''' </summary>
Public Class Frm_CircularReference

    ''' <summary>
    ''' Sets the shared QuickTip text, which is the same in both branches. It then fills the checked
    ''' list with the name of each worksheet. Chart sheets are not listed because only Worksheets is
    ''' enumerated. Any error is caught and leaves the list as far as it got.
    ''' </summary>
    Private Sub Frm_CircularReference_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_TS_SelectState = True Then
            QuickTip = "Circular References"

        Else
            QuickTip = "Circular References"
        End If

        Dim arrSheets As New ArrayList
        Try
            Chlb_SelectWorksheets.Items.Clear()
            For Each Sheet In Globals.ThisAddIn.Application.Worksheets
                Chlb_SelectWorksheets.Items.Add(Sheet.Name)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch on each click. Each checked sheet is scanned in list order,
    ''' and rows are appended in the order Excel enumerates the used range.
    ''' </summary>
    Private Sub Btn_Find_Click(sender As Object, e As EventArgs) Handles Btn_Find.Click
        DGV_ErrorCells.Rows.Clear()
        Try

            Dim arrSheets As New ArrayList
            Dim intcount As Integer
            For intcount = 0 To Me.Chlb_SelectWorksheets.CheckedItems.Count - 1
                Dim SheetNames As String = Chlb_SelectWorksheets.CheckedItems(intcount).ToString
                ' The scan below reads the checked sheet itself. Each checked sheet is also
                ' selected where Excel allows it (not when hidden); the user's active sheet
                ' changes as a result.
                Try
                    Globals.ThisAddIn.Application.Sheets(SheetNames).Select()
                Catch ex As Exception
                End Try
                ' Walks the used range of the sheet named by the checked item rather than
                ' ActiveSheet, so the scan does not depend on the Select above succeeding.
                For Each Cel As Object In Globals.ThisAddIn.Application.Sheets(SheetNames).UsedRange
                    ' Only cells whose formula text starts with '=' are examined. Constants and
                    ' blank cells are passed over.
                    If (Microsoft.VisualBasic.Left(Cel.Formula, 1) = "=") Then
                        Dim strCellAddress As String = Nothing
                        Dim strFormula As String = Nothing
                        Dim strPrecendent As String = Nothing
                        Dim arlArrayList1 = New ArrayList
                        Try
                            strCellAddress = Cel.Address
                            ' Example: '$B$5' becomes 'B5'. This stripped form feeds
                            ' REMOVENUMERIC, while the grid later stores the absolute form
                            ' straight from Cel.Address.
                            strCellAddress = strCellAddress.Replace("$", "")
                            strFormula = Cel.Formula
                            ' Excel raises an error when a formula has no precedent cells on its
                            ' sheet, as with =1+2. The outer Catch then skips the cell, so only
                            ' formulas that reference cells can be listed. The address read here
                            ' is not used further.
                            strPrecendent = Cel.Precedents.Address

                            ' The result must hold a ':' with an integer on each side. Otherwise
                            ' the split or the Integer conversions below throw, and the cell is
                            ' skipped by the outer Catch.
                            Dim RemovedStr As String = Remove_CircularRef(strFormula)
                            Dim SplitArray() As String = RemovedStr.Split(":")

                            ' Example: a result of '3:10' gives the lower bound 3 and the upper
                            ' bound 10.
                            Dim CellnumInt1 As Integer = SplitArray(0)
                            Dim CellnumInt2 As Integer = SplitArray(1)
                            Dim RemovedCell As String = REMOVENUMERIC(strCellAddress)
                            Dim CellnumInt As Integer

                            Try
                                ' This is an implicit String-to-Integer conversion. A non-numeric
                                ' string throws here and is retried the same way in the Catch. The
                                ' second throw reaches the outer Catch and the cell is dropped.
                                CellnumInt = RemovedCell
                            Catch ex As Exception
                                CellnumInt = RemovedCell
                            End Try

                            ' The range test is inclusive at both ends. With bounds 3 and 10, a
                            ' value of 5 or 10 adds a row, but 11 does not.
                            If CellnumInt >= CellnumInt1 And CellnumInt <= CellnumInt2 Then
                                ' The row is appended first and then filled through RowCount - 1.
                                ' If filling fails, the blank row stays in the grid.
                                DGV_ErrorCells.Rows.Add()
                                Try
                                    DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(0).Value = SheetNames
                                    DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(1).Value = Cel.Formula
                                    DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(2).Value = Cel.Address
                                Catch ex As Exception

                                End Try
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Passes the checked list to SelectAll or UnSelectAll. The ElseIf covers the only other state
    ''' of the Checked Boolean.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Me.Chlb_SelectWorksheets)
        ElseIf Chk_SelectAll.Checked = False Then
            UnSelectAll(Me.Chlb_SelectWorksheets)
        End If
    End Sub
    ''' <summary>
    ''' Exports the grid to a new sheet, formats it and turns each address into a link. The form
    ''' closes at the end.
    ''' </summary>
    Private Sub Btn_ExcelView_Click(sender As Object, e As EventArgs) Handles Btn_ExcelView.Click
        If DGV_ErrorCells.RowCount = 0 Then
            MessageBox.Show("No Records available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim xlSheet As Object
        Dim xlActiveSheet As Object
        Dim xlRange As Object
        Dim intCol As Integer
        ' Worksheets.Add(Before, After) with After set to the active sheet inserts the new sheet
        ' right after it. Excel makes the new sheet active, which is why every later step works
        ' through ActiveSheet.
        xlSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
        Dim SheetName1 As String = "CircularReferences"
        Try
            ' The result of ListOfSheetNames for the base name becomes the new sheet's name. If
            ' renaming fails, the sheet keeps Excel's default name.
            Dim strSheetName As String = ListOfSheetNames(SheetName1)
            Globals.ThisAddIn.Application.ActiveSheet.Name = strSheetName
        Catch ex As Exception

        End Try
        ' Row 1 receives the grid's header texts, one per grid column, starting at column A.
        For intCol = 0 To DGV_ErrorCells.Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, intCol + 1) = DGV_ErrorCells.Columns(intCol).HeaderText
        Next

        Try
            ' The whole sheet gets the Text number format before the paste, so pasted formula
            ' strings are stored as text rather than being calculated.
            Globals.ThisAddIn.Application.Cells.Select()
            Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
            Globals.ThisAddIn.Application.Range("A1").Select()
        Catch ex As Exception

        End Try

        xlActiveSheet = Globals.ThisAddIn.Application.ActiveSheet
        xlSheet = xlActiveSheet
        xlRange = xlSheet.Range("A1", Type.Missing)
        xlRange.EntireRow.Font.Bold = True
        ' Copies all grid cells, without headers, as Unicode text onto the system clipboard. This
        ' replaces whatever the user had there, and the clipboard is cleared again after the
        ' paste.
        DGV_ErrorCells.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DGV_ErrorCells.SelectAll()
        Dim dataObj As DataObject = DGV_ErrorCells.GetClipboardContent()
        Dim TextCopy As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
        Clipboard.SetText(TextCopy, TextDataFormat.UnicodeText)
        ' The target range starts at A2, below the headers, and spans ColumnCount columns. Its
        ' last row is RowCount + 1 because row 1 holds the headers, so 4 grid rows fill rows 2 to
        ' 5.
        xlSheet.Range("A2:" & ConvertToLetter(DGV_ErrorCells.ColumnCount) & DGV_ErrorCells.RowCount + 1, Type.Missing).Select()
        xlSheet.Paste()
        Clipboard.Clear()
        xlSheet = Nothing
        ' Releases the COM wrapper held for the sheet. Later steps fetch ActiveSheet from the
        ' application again instead of reusing it.
        releaseObject1(xlActiveSheet)
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop


        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

        ' Selecting row 2 before setting FreezePanes freezes the rows above it, which keeps the
        ' header row visible while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True


        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

        ' Row 1 is centred after the used range was left-aligned above. Headers end up centred and
        ' data left-aligned.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

        Dim TotaROws As Integer
        Try
            TotaROws = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            ' Links each address in column C to its cell. Column A supplies the sheet name and the
            ' $ signs are removed, so sheet 'Data' with '$B$5' gives the SubAddress 'Data'!B5. One
            ' Try covers the whole loop, so the first failing row stops linking for every later
            ' row.
            For k = 2 To TotaROws
                Dim strDisplayVal As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, 1).Value
                Dim strWorksheetVal As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, 3).Value
                Dim strCellVal As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, 3).Value
                strCellVal = strCellVal.Replace("$", "")
                ' All three branches build the same quoted SubAddress. They differ only in the
                ' display text, which gets a leading apostrophe when the sheet name contains one
                ' of the listed symbols.
                If strDisplayVal.Contains(" ") Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(k, 3).Hyperlinks.Add _
                            (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(k, 3), Address:="", SubAddress:="'" & strDisplayVal & "'" & "!" & strCellVal, _
                             TextToDisplay:=strWorksheetVal)
                ElseIf strDisplayVal.Contains("@") Or strDisplayVal.Contains("!") Or strDisplayVal.Contains("#") Or strDisplayVal.Contains("$") Or _
                    strDisplayVal.Contains("%") Or strDisplayVal.Contains("^") Or strDisplayVal.Contains("&") Or strDisplayVal.Contains("*") Or strDisplayVal.Contains("`") Or _
                     strDisplayVal.Contains("-") Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(k, 3).Hyperlinks.Add _
                            (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(k, 3), Address:="", SubAddress:="'" & strDisplayVal & "'" & "!" & strCellVal, _
                             TextToDisplay:="'" & strWorksheetVal)
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(k, 3).Hyperlinks.Add _
                             (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(k, 3), Address:="", SubAddress:="'" & strDisplayVal & "'" & "!" & strCellVal, _
                              TextToDisplay:=strWorksheetVal)
                End If
            Next
        Catch ex As Exception
        End Try
        ' Closes the form after the export, whether or not all links were added.
        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip dialog is shown modally, and Using disposes it once it closes.
        Using obj As New Frm_TipOftheDay
            obj.ShowDialog()
        End Using
    End Sub
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' Chooses the help file by eCAAT_TS_SelectState. Both branches open the same topic page.
        If eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "CircularReferences.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "CircularReferences.html")
        End If
    End Sub
    ''' <summary>
    ''' Releases obj through Marshal.ReleaseComObject and ignores any error. The Finally forces a
    ''' full garbage collection in every case.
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
    ''' Jumps Excel to the flagged cell, using column 0 for the sheet to activate and column 2 for
    ''' the address to select. If activation fails, the address is selected on whichever sheet is
    ''' active. An empty grid value makes ToString throw, and then nothing happens.
    ''' </summary>
    Private Sub DGV_ErrorCells_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_ErrorCells.CellClick
        Try
            Dim intSelectedrow As Integer = DGV_ErrorCells.CurrentCell.RowIndex
            Dim strCellValue As String = DGV_ErrorCells.Rows(intSelectedrow).Cells(2).Value.ToString
            Try
                Dim strSheetNameValue As String = ""
                strSheetNameValue = DGV_ErrorCells.Rows(intSelectedrow).Cells(0).Value.ToString
                Globals.ThisAddIn.Application.Sheets(strSheetNameValue).Activate
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.Range(strCellValue).Select()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same navigation as a cell click, so keyboard movement through the rows is followed
    ''' in Excel.
    ''' </summary>
    Private Sub DGV_ErrorCells_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_ErrorCells.KeyDown
        Try
            Dim intSelectedrow As Integer = DGV_ErrorCells.CurrentCell.RowIndex
            Dim strCellValue As String = DGV_ErrorCells.Rows(intSelectedrow).Cells(2).Value.ToString
            Try
                Dim strSheetNameValue As String = ""
                strSheetNameValue = DGV_ErrorCells.Rows(intSelectedrow).Cells(0).Value.ToString
                Globals.ThisAddIn.Application.Sheets(strSheetNameValue).Activate
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.Range(strCellValue).Select()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the navigation when the key is released. The last jump then matches the grid's
    ''' current row after the key has been handled.
    ''' </summary>
    Private Sub DGV_ErrorCells_KeyUp(sender As Object, e As KeyEventArgs) Handles DGV_ErrorCells.KeyUp
        Try
            Dim intSelectedrow As Integer = DGV_ErrorCells.CurrentCell.RowIndex
            Dim strCellValue As String = DGV_ErrorCells.Rows(intSelectedrow).Cells(2).Value.ToString
            Try
                Dim strSheetNameValue As String = ""
                strSheetNameValue = DGV_ErrorCells.Rows(intSelectedrow).Cells(0).Value.ToString
                Globals.ThisAddIn.Application.Sheets(strSheetNameValue).Activate
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.Range(strCellValue).Select()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same scan as Btn_Find_Click, with two differences. It walks ActiveSheet after
    ''' selecting it, so a sheet that cannot be selected ends the whole scan through the outer
    ''' Catch. It also passes the precedents address to Remove_CircularRef instead of the formula.
    ''' </summary>
    Private Sub Old_Code()
        DGV_ErrorCells.Rows.Clear()
        Try

            Dim arrSheets As New ArrayList
            Dim intcount As Integer
            For intcount = 0 To Me.Chlb_SelectWorksheets.CheckedItems.Count - 1
                Dim SheetNames As String = Chlb_SelectWorksheets.CheckedItems(intcount).ToString
                Globals.ThisAddIn.Application.Sheets(SheetNames).Select()
                For Each Cel As Object In Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                    If (Microsoft.VisualBasic.Left(Cel.Formula, 1) = "=") Then
                        Dim strCellAddress As String = Nothing
                        Dim strFormula As String = Nothing
                        Dim strPrecendent As String = Nothing
                        Dim arlArrayList1 = New ArrayList
                        Try
                            strCellAddress = Cel.Address
                            strCellAddress = strCellAddress.Replace("$", "")
                            strFormula = Cel.Formula
                            strPrecendent = Cel.Precedents.Address

                            ' Here the bounds come from the precedents address as Excel writes it,
                            ' with $ signs, rather than from the formula text.
                            Dim RemovedStr As String = Remove_CircularRef(strPrecendent)
                            Dim SplitArray() As String = RemovedStr.Split(":")

                            Dim CellnumInt1 As Integer = SplitArray(0)
                            Dim CellnumInt2 As Integer = SplitArray(1)
                            Dim RemovedCell As String = REMOVENUMERIC(strCellAddress)
                            Dim CellnumInt As Integer

                            Try
                                CellnumInt = RemovedCell
                            Catch ex As Exception
                                CellnumInt = RemovedCell
                            End Try

                            If CellnumInt >= CellnumInt1 And CellnumInt <= CellnumInt2 Then
                                DGV_ErrorCells.Rows.Add()
                                Try
                                    DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(0).Value = SheetNames
                                    DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(1).Value = Cel.Formula
                                    DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(2).Value = Cel.Address
                                Catch ex As Exception

                                End Try
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
