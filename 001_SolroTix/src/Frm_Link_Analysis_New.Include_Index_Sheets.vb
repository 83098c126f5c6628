' Builds an index worksheet in the active workbook. A new sheet is added before the active one,
' named, and given a bold red header row. Every other worksheet is then listed with its
' visibility, used-range row and column counts and their product, and visible sheets get a
' hyperlink to their cell A1. The finished sheet is moved to the front, the workbook is saved, and
' the menu state is refreshed. A COM release helper and a select-all handler for six filter
' checkboxes share the class.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_Link_Analysis_New
    Inherits System.Windows.Forms.Form

    Private Sub Include_Index_Sheets()
        ' Any exception ends the build with a message, and steps already done, like the added
        ' sheet, stay in the workbook.
        Try
            Dim i As Long = 1
            ' The new sheet is inserted before this one and Excel makes it the active sheet, so
            ' every later ActiveSheet reference means the index sheet.
            Dim sheetgroup As Object = Globals.ThisAddIn.Application.ActiveSheet.Name
            gfname = "Index"
            Dim objWorksheet As Object = (Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Before:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheetgroup)))
            Try
                ' A leftover IndexSheet from an earlier run is removed; when none exists, the
                ' thrown error is swallowed so the build goes on.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets("IndexSheet").delete()
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Dim MySheetname As String = "IndexSheet"
            Try
                ' If the naming call throws, the sheet falls back to gfname, an underscore and
                ' gREFirstFld, which gives a name such as Index_ followed by that value.
                Dim SheetNameIndex = ListOfSheetNames(MySheetname)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetNameIndex
            Catch
                Globals.ThisAddIn.Application.ActiveSheet.Name = gfname & "_" & gREFirstFld
            End Try

            With Globals.ThisAddIn.Application.ActiveSheet
                .Columns(1).ClearContents()
                .Cells(1, 1) = ("INDEX")
                .Cells(1, 1) = ("SheetName")
                .cells(1, 2) = ("Type")
                .cells(1, 3) = ("No.Rows")
                .cells(1, 4) = ("No.Columns")
                .cells(1, 5) = ("No.Of Cells")
                .Cells(1, 1).font.bold = True
                .Cells(1, 2).font.bold = True
                .Cells(1, 3).font.bold = True
                .Cells(1, 4).font.bold = True
                .Cells(1, 5).font.bold = True
                .Cells(1, 1).font.Color = RGB(240, 30, 40)
                .Cells(1, 2).font.Color = RGB(240, 30, 40)
                .Cells(1, 3).font.Color = RGB(240, 30, 40)
                .Cells(1, 4).font.Color = RGB(240, 30, 40)
                .Cells(1, 5).font.Color = RGB(240, 30, 40)
                ' Each header cell also gets a workbook-level name matching its caption.
                .Cells(1, 1).Name = ("SheetName")
                .cells(1, 2).Name = ("Type")
                .cells(1, 3).Name = ("No.Rows")
                .cells(1, 4).Name = ("No.Columns")
                .cells(1, 5).Name = ("No.OfCells")
            End With
            Dim book As Workbook = Globals.ThisAddIn.Application.ActiveWorkbook
            ' Rows start at 2 because i starts at 1. The index sheet itself is skipped, and i only
            ' advances for listed sheets, so there are no gap rows.
            For Each objsheet As Object In book.Worksheets
                ' Option Compare Text makes this name comparison case-insensitive.
                If objsheet.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then
                    Dim SheetName As String = objsheet.Name
                    If objsheet.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).value = SheetName
                        ' Application.Cells resolves to the active sheet, which is still the index
                        ' sheet, so columns 2 to 5 land on the same row as the name in column 1.
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Hidden Sheet"
                    ElseIf objsheet.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVeryHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).value = SheetName
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Very Hidden Sheet"
                    ElseIf objsheet.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible Then
                        If SheetName.Contains(" ") Then
                            ' Names with spaces must be quoted in the sub-address, or the link
                            ' target will not resolve.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), _
                                        Address:="", _
                                        SubAddress:="'" & SheetName & "'!A1", _
                                        TextToDisplay:=SheetName)
                        ElseIf (SheetName.Contains("@") Or SheetName.Contains("!") Or SheetName.Contains("#") Or SheetName.Contains("$") Or SheetName.Contains("%") Or SheetName.Contains("^") Or SheetName.Contains("&") Or SheetName.Contains("*") Or SheetName.Contains("`") Or SheetName.Contains("-")) Then
                            ' These names get the same quoted link target, but the shown text
                            ' starts with an apostrophe.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), _
                                                                                             Address:="", _
                                                                                             SubAddress:="'" & SheetName & "'!A1", _
                                                                                             TextToDisplay:="'" & SheetName & "")
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), _
                                       Address:="", _
                                       SubAddress:="'" & SheetName & "'!A1", _
                                       TextToDisplay:=SheetName)
                        End If
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Sheet"
                    End If
                    ' Counts measure the size of the used range, not the last row. A sheet whose
                    ' data fills B2:D11 gives 10 rows, 3 columns and 30 cells.
                    Globals.ThisAddIn.Application.Cells(i + 1, 3).value = Globals.ThisAddIn.Application.Worksheets(SheetName).UsedRange.Rows.count
                    Globals.ThisAddIn.Application.Cells(i + 1, 4).value = Globals.ThisAddIn.Application.Worksheets(SheetName).UsedRange.Columns.count
                    ' The cell count is taken from the two values just written rather than counted
                    ' again.
                    Globals.ThisAddIn.Application.Cells(i + 1, 5).value = Globals.ThisAddIn.Application.Cells(i + 1, 3).value * Globals.ThisAddIn.Application.Cells(i + 1, 4).value
                    i = i + 1
                End If
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            ' The index is moved to the first tab position before saving, so it opens first.
            Globals.ThisAddIn.Application.ActiveSheet.Move(Before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1))
            ' Alerts are off here so that Save does not stop for a prompt.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            EnableDisableMenuAfterExcelView()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' ReleaseComObject drops this wrapper's reference to the COM object. Setting obj to Nothing
    ''' clears only the ByVal parameter, and the Finally block forces a garbage collection whether
    ''' or not the release threw.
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
    ''' Click fires after the checkbox has toggled, so its new state is copied to all six result
    ''' options, checking or clearing them together.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.Click
        If Chk_SelectAll.Checked = True Then
            Chk_Only_In_Primary.Checked = True
            Chk_Only_In_Secondary.Checked = True
            Chk_Avl_Pri_NotIn_Sec.Checked = True
            Chk_Avl_Sec_NotIn_Pri.Checked = True
            Chk_FullyMatched.Checked = True
            Chk_All_In_PrimarySecondary.Checked = True
        ElseIf Chk_SelectAll.Checked = False Then
            Chk_Only_In_Primary.Checked = False
            Chk_Only_In_Secondary.Checked = False
            Chk_Avl_Pri_NotIn_Sec.Checked = False
            Chk_Avl_Sec_NotIn_Pri.Checked = False
            Chk_FullyMatched.Checked = False
            Chk_All_In_PrimarySecondary.Checked = False
        End If
    End Sub
End Class
