' Builds an index worksheet for the active workbook. It inserts a new sheet after the active one
' and names it, either through ListOfSheetNames or with a fallback built from GFName and
' gReFirstFld. It writes a red, bold header row, then adds one row per other worksheet: a
' hyperlink to that sheet's A1, the type "Sheet", and the used-range row, column and cell counts.
' The steps rely on the new sheet staying active throughout, because later writes go through
' ActiveSheet and Application.Cells. Finally the index is coloured, autofitted and moved to the
' front.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Imports Microsoft.Office.Core

Partial Public Class GlobalVariable1


    Private Shared Function IndexSheet_SplitSheet()
        Dim currentsheetname As Object
        Dim currentrowCount As Long = 1
        ' The name is captured first so the new sheet can be placed directly after whichever sheet
        ' was active when the call started.
        currentsheetname = Globals.ThisAddIn.Application.ActiveSheet.name
        GFName = "Index"

        ' Before is left empty and After is the current sheet. Excel activates the added sheet,
        ' and every ActiveSheet reference below depends on that.
        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(currentsheetname))

        Dim shtNmF As String
        shtNmF = "Temp_IndexSheet"


        Try
            ' If this call or the rename throws, the Catch names the sheet "Index_" followed by
            ' gReFirstFld instead.
            Dim splitnewname As String = ListOfSheetNames(shtNmF)
            Globals.ThisAddIn.Application.ActiveSheet.Name = splitnewname
        Catch
            Globals.ThisAddIn.Application.ActiveSheet.Name = GFName & "_" & gReFirstFld
        End Try

        With Globals.ThisAddIn.Application.ActiveSheet
            .Columns(1).ClearContents
            ' A1 is written twice, so it ends up holding "SheetName".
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

            ' Each header cell is given a defined name equal to its caption, except that "No.Of
            ' Cells" becomes "No.OfCells".
            .Cells(1, 1).Name = "SheetName"
            .cells(1, 2).Name = "Type"
            .cells(1, 3).Name = "No.Rows"
            .cells(1, 4).Name = "No.Columns"
            .cells(1, 5).Name = "No.OfCells"

        End With

        Dim Wb As Excel.Workbook
        Dim Ws As Object
        ' i counts the sheets listed so far, and row i+1 receives the next one, so the first sheet
        ' lands in row 2 below the headers.
        Dim i As Integer = 1
        Wb = Globals.ThisAddIn.Application.ActiveWorkbook
        For Each Ws In Wb.Worksheets

            ' This skips the index sheet itself. Under Option Compare Text the comparison ignores
            ' case.
            If Ws.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then


                Dim sheetname As String = Ws.Name
                ' wkshtname keeps the raw name for the Worksheets lookups further down.
                Dim wkshtname As String = sheetname
                ' Names with a space, a leading digit 1 to 9, a leading symbol or certain inner
                ' punctuation become 'name$'. Any other name gets a bare trailing $.
                If sheetname.Contains(" ") Then
                    sheetname = "'" + sheetname + "$" & "'"
                ElseIf sheetname.StartsWith("1") Or sheetname.StartsWith("2") Or sheetname.StartsWith("3") Or sheetname.StartsWith("4") Or sheetname.StartsWith("5") Or sheetname.StartsWith("6") Or sheetname.StartsWith("7") Or sheetname.StartsWith("8") Or sheetname.StartsWith("9") Then
                    sheetname = "'" + sheetname + "$" & "'"
                ElseIf sheetname.StartsWith("@") Or sheetname.StartsWith("!") Or sheetname.StartsWith("#") Or sheetname.StartsWith("$") Or sheetname.StartsWith("%") Or sheetname.StartsWith("^") Or sheetname.StartsWith("&") Or sheetname.StartsWith("*") Or sheetname.StartsWith("`") Then
                    sheetname = "'" + sheetname + "$" & "'"
                ElseIf sheetname.Contains("-") Or sheetname.Contains(".") Or sheetname.Contains(",") Or sheetname.Contains("@") Or sheetname.Contains("!") Or sheetname.Contains("#") Or sheetname.Contains("$") Or sheetname.Contains("%") Or sheetname.Contains("^") Or sheetname.Contains("&") Or sheetname.Contains("*") Or sheetname.Contains("`") Then
                    sheetname = "'" + sheetname + "$" & "'"
                Else
                    sheetname = sheetname & "$"

                End If
                ' The checks below add the quotes a link needs, so the untouched sheet name is
                ' restored here.
                sheetname = wkshtname

                If sheetname.Contains(" ") Then
                    ' An empty Address makes this a link inside the workbook. Wrapping the name in
                    ' single quotes lets a name such as "Q1 Data" resolve as 'Q1 Data'!A1.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" + sheetname + "'!A1", TextToDisplay:=sheetname)
                ElseIf sheetname.StartsWith("1") Or sheetname.StartsWith("2") Or sheetname.StartsWith("3") Or sheetname.StartsWith("4") Or sheetname.StartsWith("5") Or sheetname.StartsWith("6") Or sheetname.StartsWith("7") Or sheetname.StartsWith("8") Or sheetname.StartsWith("9") Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" + sheetname + "'!A1", TextToDisplay:=sheetname)
                ElseIf sheetname.StartsWith("@") Or sheetname.StartsWith("!") Or sheetname.StartsWith("#") Or sheetname.StartsWith("$") Or sheetname.StartsWith("%") Or sheetname.StartsWith("^") Or sheetname.StartsWith("&") Or sheetname.StartsWith("*") Or sheetname.StartsWith("`") Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" + sheetname + "'!A1", TextToDisplay:=sheetname)
                ElseIf sheetname.Contains("-") Or sheetname.Contains(".") Or sheetname.Contains(",") Or sheetname.Contains("@") Or sheetname.Contains("!") Or sheetname.Contains("#") Or sheetname.Contains("$") Or sheetname.Contains("%") Or sheetname.Contains("^") Or sheetname.Contains("&") Or sheetname.Contains("*") Or sheetname.Contains("`") Then

                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" + sheetname + "'!A1", TextToDisplay:=sheetname)
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" + sheetname + "'!A1", TextToDisplay:=sheetname)
                End If
                ' Application.Cells addresses the active sheet, which is the index sheet at this
                ' point.
                Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Sheet"
                ' UsedRange counts the size of the used block, not the last used row. A sheet used
                ' from B3:D12 gives 10 rows and 3 columns, and an empty sheet reports 1 and 1.
                Globals.ThisAddIn.Application.Cells(i + 1, 3).value = Globals.ThisAddIn.Application.Worksheets(wkshtname).UsedRange.Rows.count
                Globals.ThisAddIn.Application.Cells(i + 1, 4).value = Globals.ThisAddIn.Application.Worksheets(wkshtname).UsedRange.Columns.count
                ' The cell count is the product of the two values just written, so the 10-by-3
                ' example above yields 30.
                Globals.ThisAddIn.Application.Cells(i + 1, 5).value = Globals.ThisAddIn.Application.Cells(i + 1, 3).value * Globals.ThisAddIn.Application.Cells(i + 1, 4).value
                i = i + 1
            End If

        Next
        ' The tab colour is a palette index rather than an RGB value.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

        'Excel Autofit
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

        'Switch the view  to first position For New sheet creation
        Globals.ThisAddIn.Application.ActiveSheet.Move(before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1))


        ' The function returns an empty string, so callers get no status from it.
        Return String.Empty

    End Function

End Class
