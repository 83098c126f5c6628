' Builds an index worksheet that lists every other worksheet with its visibility, used-range row
' and column counts and their product, and links each visible sheet's name to its cell A1. A first
' pass renames every sheet by stripping out all characters other than ASCII letters, digits and
' underscore. A second pass inserts the new sheet, names it, fills its rows and moves it to the
' front. Alerts and screen updating stay off throughout, and both are switched back on, with the
' progress display closed, on every exit path.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports PRISAREX_PF

Partial Public Class GlobalVariable1

    Public Shared Sub eCAAT_IndexSheets()
        processThread.Show("Adding Index Sheets...Please Wait")
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try


            ' The count is read once, which is safe because renaming does not add or remove
            ' sheets; Sheets also includes chart sheets, so those get renamed too. For example,
            ' "Sales Q1-West" becomes "SalesQ1West". If a stripped name already exists, Excel
            ' rejects the rename and the catch ends this pass early; the index is still built
            ' afterwards.
            Dim sheetCount As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            For i As Integer = 1 To sheetCount Step 1
                Dim sheetname As String = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name.ToString()
                Dim SheetNameTest As String = System.Text.RegularExpressions.Regex.Replace(sheetname, "[^A-Za-z0-9_]", "")
                ' Each visible sheet is activated in turn, so the last visible sheet is active when
                ' the loop ends and the index is added after it.
                If Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheetname).Visible = XlSheetVisibility.xlSheetVisible Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheetname).Activate()
                End If
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheetname).Name = SheetNameTest
                ' For a hidden sheet nothing was activated, so this selects A1 on the most
                ' recently activated visible sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Next i

        Catch ex As Exception
            EndProgressBar()
        End Try

        Try

            Dim RowCounter As Long = CLng(1)
            Dim SName = Globals.ThisAddIn.Application.ActiveSheet.Name

            GFName = "Index"
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The sheet is passed as the After argument, so the new sheet goes right after the
            ' last visible sheet and becomes the active sheet that all later ActiveSheet calls
            ' write to.
            Dim RE_sht = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add _
              (, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SName))
            Try
                ' Any previous index is removed while alerts are still off, so no delete prompt
                ' appears; if no such sheet exists, the error is ignored.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets("IndexSheet").delete()
            Catch ex As Exception
            End Try

            Globals.ThisAddIn.Application.DisplayAlerts = True

            Dim sheetNameIndex As String = "IndexSheet"
            Try

                ' If this lookup throws, the fallback name joins GFName and gReFirstFld, e.g.
                ' "Index_" followed by that field's value.
                Dim sheetName As String = ListOfSheetNames(sheetNameIndex)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetName

            Catch ex As Exception
                Globals.ThisAddIn.Application.ActiveSheet.Name = GFName + "_" + gReFirstFld

            End Try

            With Globals.ThisAddIn.Application.ActiveSheet
                .Columns(1).ClearContents()

                .Cells(1, 1) = "INDEX"
                .Cells(1, 1) = "SheetName"
                .cells(1, 2) = "Type"
                .cells(1, 3) = "No_Rows"
                .cells(1, 4) = "No_Columns"
                .cells(1, 5) = "No_OfCells"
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

                ' Each header cell gets a defined name that matches its text, so the columns can
                ' be referred to by those names.
                .Cells(1, 1).Name = "SheetName"
                .cells(1, 2).Name = "Type"
                .cells(1, 3).Name = "No_Rows"
                .cells(1, 4).Name = "No_Columns"
                .cells(1, 5).Name = "No_OfCells"
            End With

            Dim wb = Globals.ThisAddIn.Application.ActiveWorkbook
            Dim rnum As Integer = 1
            ' Worksheets excludes chart sheets, and the index sheet itself is skipped by name.
            ' Data rows start at row 2 because rnum starts at 1.
            For Each sheet In wb.Worksheets
                If sheet.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then
                    Dim sName1 As String = CStr(sheet.Name)
                    If sheet.Visible = XlSheetVisibility.xlSheetHidden Then

                        Globals.ThisAddIn.Application.ActiveSheet.cells(rnum + 1, 1).value = sName1
                        ' Application.Cells refers to the active sheet, so this writes to the same
                        ' index row as the line above.
                        Globals.ThisAddIn.Application.Cells(rnum + 1, 2).value = "Hidden Sheet"

                    ElseIf sheet.Visible = XlSheetVisibility.xlSheetVeryHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(rnum + 1, 1).value = sName1
                        Globals.ThisAddIn.Application.Cells(rnum + 1, 2).value = "Very Hidden Sheet"

                    ElseIf sheet.Visible = XlSheetVisibility.xlSheetVisible Then

                        ' Every branch quotes the name in the link; a name with a special
                        ' character is shown with a leading quote.
                        If sName1.Contains(" ") Then
                            ' The SubAddress always points at cell A1 of the named sheet, so
                            ' clicking the link jumps there.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(rnum + 1, 1).Hyperlinks.Add _
                             (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(rnum + 1, 1), _
                              Address:="", SubAddress:="'" + sName1 + "'!A1", _
                              TextToDisplay:=sName1)
                        ElseIf sName1.Contains("@") Or sName1.Contains("!") Or sName1.Contains("#") Or sName1.Contains("$") Or sName1.Contains("%") Or sName1.Contains("^") Or sName1.Contains("&") Or sName1.Contains("*") Or sName1.Contains("`") Or sName1.Contains("-") Then
                            Globals.ThisAddIn.Application.ActiveSheet.cells(rnum + 1, 1).Hyperlinks.Add _
                             (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(rnum + 1, 1), _
                              Address:="", SubAddress:="'" + sName1 + "'!A1", _
                              TextToDisplay:="'" + sName1 + "")
                        Else

                            Globals.ThisAddIn.Application.ActiveSheet.cells(rnum + 1, 1).Hyperlinks.Add _
                            (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(rnum + 1, 1), _
                             Address:="", SubAddress:="'" + sName1 + "'!A1", _
                             TextToDisplay:=sName1)
                        End If
                        Globals.ThisAddIn.Application.Cells(rnum + 1, 2).value = "Sheet"


                    End If

                    ' UsedRange counts from its first used cell, not from A1. Data in B3:D5 gives
                    ' 3 rows and 3 columns, so the cell column shows 9. An empty sheet reports 1
                    ' and 1.
                    Globals.ThisAddIn.Application.Cells(rnum + 1, 3).value = Globals.ThisAddIn.Application.Worksheets(sName1).UsedRange.Rows.count

                    Globals.ThisAddIn.Application.Cells(rnum + 1, 4).value = Globals.ThisAddIn.Application.Worksheets(sName1).UsedRange.Columns.count

                    Globals.ThisAddIn.Application.Cells(rnum + 1, 5).value = Globals.ThisAddIn.Application.Cells(rnum + 1, 3).value * Globals.ThisAddIn.Application.Cells(rnum + 1, 4).value
                    rnum += 1

                End If

            Next

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False

            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()

            ' Moving the sheet before the first worksheet makes the index the leftmost tab.
            Globals.ThisAddIn.Application.ActiveSheet.Move(before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1))

            Globals.ThisAddIn.Application.DisplayAlerts = False

            Globals.ThisAddIn.Application.DisplayAlerts = True

            Globals.ThisAddIn.Application.ScreenUpdating = True

            ' This runs only when the index was built without an exception.
            EnableDisableMenuAfterExcelView()

        Catch ex As Exception
            EndProgressBar()
        End Try
        ' These lines run after both Try blocks, whether or not they succeeded, so Excel's alerts
        ' and screen updating are always restored.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        EndProgressBar()
    End Sub
End Class
