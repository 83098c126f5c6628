' Builds an index sheet in the active workbook: a new worksheet is added after the active one,
' named from a lookup with a fallback, and given one row per other worksheet listing its name,
' visibility type and used-range rows, columns and cell count. Visible sheets get an in-workbook
' hyperlink to their A1 cell, while hidden ones get plain text. The finished index is moved to the
' front and the workbook is saved. Text comparison mode makes the sheet-name check in the loop
' case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_CompareNColumn
    Inherits Form

    Private Sub Include_Index_Sheets()
        Try
            Dim IndexSheetNo As Long
            Dim ASN As Object

            Dim w As Object
            IndexSheetNo = 1
            ASN = Globals.ThisAddIn.Application.ActiveSheet.Name

            GFName = "Index"
            ' Adding the sheet after the active one also makes it the active sheet, so every later
            ' ActiveSheet and Application.Cells reference writes into this new sheet.
            w = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(ASN))
            Try
                ' Any earlier sheet called IndexSheet is removed, and the error raised when none
                ' exists is ignored.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets("IndexSheet").delete()
            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Dim Nme As String
            Nme = "IndexSheet"
            Try
                Dim SheetName As String
                ' The name comes from the lookup keyed by "IndexSheet"; if the lookup or the
                ' rename throws, the sheet is named "Index_" followed by gReFirstFld.
                SheetName = GlobalVariable1.ListOfSheetNames(Nme)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName

            Catch ex As Exception
                Globals.ThisAddIn.Application.ActiveSheet.Name = GFName & "_" & gReFirstFld
            End Try

            With Globals.ThisAddIn.Application.ActiveSheet

                .Columns(1).ClearContents()
                .Cells(1, 1) = "INDEX"
                .Cells(1, 1) = "SheetName"
                .cells(1, 2) = "Type"
                .cells(1, 3) = "No.Rows"
                .cells(1, 4) = "No.Columns"
                .cells(1, 5) = "No.Of Cells"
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
                ' Each header cell also gets a workbook-level defined name matching its caption.
                .Cells(1, 1).Name = "SheetName"
                .cells(1, 2).Name = "Type"
                .cells(1, 3).Name = "No.Rows"
                .cells(1, 4).Name = "No.Columns"
                .cells(1, 5).Name = "No.OfCells"
            End With

            Dim wb As Excel.Workbook
            wb = Globals.ThisAddIn.Application.ActiveWorkbook
            Dim i As Integer
            ' i counts the sheets listed so far, so the k-th listed sheet is written to row k+1,
            ' under the header row.
            i = 1
            For Each sh As Object In wb.Worksheets

                ' Skips the index sheet itself by comparing names.
                If sh.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then

                    Dim SN As String
                    SN = sh.Name

                    ' Hidden and very hidden sheets get no hyperlink, only their name as text.
                    If sh.Visible = Excel.XlSheetVisibility.xlSheetHidden Then

                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).value = SN
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Hidden Sheet"

                    ElseIf sh.Visible = Excel.XlSheetVisibility.xlSheetVeryHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).value = SN
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Very Hidden Sheet"
                    ElseIf sh.Visible = Excel.XlSheetVisibility.xlSheetVisible Then

                        If SN.Contains(" ") Then


                            ' The sub-address wraps the name in single quotes so that names with
                            ' spaces or symbols still resolve, e.g. 'My Data'!A1.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add _
                                       (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1),
                                       Address:="", SubAddress:="'" & SN & "'!A1", TextToDisplay:=SN)
                        ElseIf SN.Contains("@") Or SN.Contains("!") Or SN.Contains("#") Or SN.Contains("$") Or SN.Contains("%") Or SN.Contains("^") Or SN.Contains("&") Or SN.Contains("*") Or SN.Contains("`") Or SN.Contains("-") Then


                            ' For names containing these symbols, the displayed text is prefixed
                            ' with an apostrophe.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add _
                                       (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1),
                                       Address:="", SubAddress:="'" & SN & "'!A1", TextToDisplay:="'" & SN & "")

                        Else


                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add _
                                       (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1),
                                       Address:="", SubAddress:="'" & SN & "'!A1", TextToDisplay:=SN)

                        End If
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Sheet"

                    End If


                    ' Counts come from each sheet's UsedRange whatever its visibility; e.g. a used
                    ' range of A1:D10 gives 10 rows and 4 columns, so column 5 holds 40 cells.
                    Globals.ThisAddIn.Application.Cells(i + 1, 3).value = Globals.ThisAddIn.Application.Worksheets(SN).UsedRange.Rows.count
                    Globals.ThisAddIn.Application.Cells(i + 1, 4).value = Globals.ThisAddIn.Application.Worksheets(SN).UsedRange.Columns.count
                    Globals.ThisAddIn.Application.Cells(i + 1, 5).value = Globals.ThisAddIn.Application.Cells(i + 1, 3).value * Globals.ThisAddIn.Application.Cells(i + 1, 4).value
                    i = i + 1
                End If
            Next

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            ' Moving the sheet before the first worksheet puts the index at the front of the tab
            ' order.
            Globals.ThisAddIn.Application.ActiveSheet.Move(before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1))
            ' Alerts are turned off before the save and are left off afterward.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            EnableDisableMenuAfterExcelView()
        Catch ex As Exception
            ' Any failure ends the routine and shows only the exception message; steps already
            ' done, such as adding the sheet, are not undone.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
End Class
