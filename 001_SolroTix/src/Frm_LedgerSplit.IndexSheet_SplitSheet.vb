' Builds an index worksheet for the active workbook. It inserts a new sheet after the currently
' active one, names it from a lookup table or a fallback, and gives it a bold red header row. Each
' other worksheet then gets one row with a hyperlink to its cell A1, the label "Sheet", and the
' row count, column count and their product for its used range. The code relies on the new sheet
' staying active throughout, because both ActiveSheet and the unqualified Application.Cells calls
' write to it. Finally the columns are autofitted, the tab is coloured and the index sheet is
' moved to the front.
Option Compare Text
Imports Microsoft
Imports Microsoft.Office
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Partial Public Class Frm_LedgerSplit
    Inherits System.Windows.Forms.Form

    Private Function IndexSheet_SplitSheet()
        ' Counts the other sheets written so far; the next one goes in row j + 1, so data starts
        ' in row 2 under the header.
        Dim j As Integer = 1
        ' Held by name so the new sheet can be placed after the sheet that was active when the
        ' method began.
        Dim Sht_Index As Object = Globals.ThisAddIn.Application.ActiveSheet.name
        Dim ws As Microsoft.Office.Interop.Excel.Workbook
        GFName = "Index"

        ' Worksheets.Add with only its After argument inserts the sheet right after that one and
        ' makes it the active sheet, which every later ActiveSheet and Application.Cells reference
        ' depends on.
        Dim Ind_shet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Sht_Index))
        Dim aval As String = "IndexSheet"
        Try
            ' The name comes from the ListOfSheetNames lookup under the key "IndexSheet"; if the
            ' lookup or the rename throws, the Catch falls back to GFName joined to gReFirstFld
            ' with an underscore.
            Dim sampleText As String = GlobalVariable1.ListOfSheetNames(aval)
            Globals.ThisAddIn.Application.ActiveSheet.Name = sampleText
        Catch
            Globals.ThisAddIn.Application.ActiveSheet.Name = GlobalVariable1.GFName & "_" & gReFirstFld
        End Try
        With Globals.ThisAddIn.Application.ActiveSheet
            .Columns(1).ClearContents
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
            '   Sheetname
            .Cells(1, 1).Name = "SheetName"
            ' The defined names copy the header texts, except that "No.OfCells" drops the space
            ' because a defined name cannot contain one.
            .cells(1, 2).Name = "Type"
            .cells(1, 3).Name = "No.Rows"
            .cells(1, 4).Name = "No.Columns"
            .cells(1, 5).Name = "No.OfCells"

        End With

        ws = Globals.ThisAddIn.Application.ActiveWorkbook

        j = 1
        For Each ind In ws.Worksheets

            ' Skips the index sheet itself; under Option Compare Text this comparison ignores
            ' case, as Excel does for sheet names, while the Contains and StartsWith calls below
            ' are .NET string methods and stay case-sensitive.
            If ind.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then

                Dim nombreSheet As String = ind.Name
                Dim nombreSheetSinEspacios As String = nombreSheet

                If nombreSheet.Contains(" ") = True Then
                    nombreSheet = "'" & nombreSheet & "$'"
                ElseIf nombreSheet.StartsWith("1") = True Or nombreSheet.StartsWith("2") = True Or nombreSheet.StartsWith("3") = True Or nombreSheet.StartsWith("4") = True Or nombreSheet.StartsWith("5") = True Or nombreSheet.StartsWith("6") = True Or nombreSheet.StartsWith("7") = True Or nombreSheet.StartsWith("8") = True Or nombreSheet.StartsWith("9") = True Then
                    nombreSheet = "'" & nombreSheet & "$'"
                ElseIf nombreSheet.StartsWith("@") = True Or nombreSheet.StartsWith("!") = True Or _
                    nombreSheet.StartsWith("#") = True Or nombreSheet.StartsWith("$") = True Or _
                    nombreSheet.StartsWith("%") = True Or nombreSheet.StartsWith("^") = True Or _
                    nombreSheet.StartsWith("&") = True Or nombreSheet.StartsWith("*") = True Or nombreSheet.StartsWith("`") = True Then
                    nombreSheet = "'" & nombreSheet & "$'"
                ElseIf nombreSheet.Contains("-") = True Or nombreSheet.Contains(".") = True Or _
                    nombreSheet.Contains(",") = True Or nombreSheet.Contains("@") = True Or _
                    nombreSheet.Contains("!") = True Or nombreSheet.Contains("#") = True Or _
                    nombreSheet.Contains("$") = True Or nombreSheet.Contains("%") = True Or _
                    nombreSheet.Contains("^") = True Or nombreSheet.Contains("&") = True Or _
                    nombreSheet.Contains("*") = True Or nombreSheet.Contains("`") = True Then

                    nombreSheet = "'" & nombreSheet & "$'"
                Else
                    nombreSheet = nombreSheet & "$"
                End If
                ' The checks below add the quotes a link needs, so the untouched sheet name is
                ' restored here.
                nombreSheet = nombreSheetSinEspacios
                ' Every branch builds the same link: the name in single quotes followed by !A1,
                ' with an empty Address so the link stays inside the workbook; a sheet named Q1
                ' Sales gives 'Q1 Sales'!A1, and the quotes let a name with spaces or a leading
                ' digit resolve.
                If nombreSheet.Contains(" ") = True Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 1, 1).Hyperlinks.Add _
                    (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(j + 1, 1), _
                     Address:="", SubAddress:="'" & nombreSheet & "'!A1", _
                     TextToDisplay:=nombreSheet)

                ElseIf nombreSheet.StartsWith("1") = True Or nombreSheet.StartsWith("2") = True Or nombreSheet.StartsWith("3") = True Or nombreSheet.StartsWith("4") = True Or nombreSheet.StartsWith("5") = True Or nombreSheet.StartsWith("6") = True Or nombreSheet.StartsWith("7") = True Or nombreSheet.StartsWith("8") = True Or nombreSheet.StartsWith("9") = True Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 1, 1).Hyperlinks.Add _
                    (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(j + 1, 1), _
                     Address:="", SubAddress:="'" & nombreSheet & "'!A1", _
                     TextToDisplay:=nombreSheet)


                ElseIf nombreSheet.StartsWith("@") = True Or nombreSheet.StartsWith("!") = True Or _
                    nombreSheet.StartsWith("#") = True Or nombreSheet.StartsWith("$") = True Or _
                    nombreSheet.StartsWith("%") = True Or nombreSheet.StartsWith("^") = True Or _
                    nombreSheet.StartsWith("&") = True Or nombreSheet.StartsWith("*") = True Or nombreSheet.StartsWith("`") = True Then

                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 1, 1).Hyperlinks.Add _
                    (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(j + 1, 1), _
                     Address:="", SubAddress:="'" & nombreSheet & "'!A1", _
                     TextToDisplay:=nombreSheet)

                ElseIf nombreSheet.Contains("-") = True Or nombreSheet.Contains(".") = True Or _
                   nombreSheet.Contains(",") = True Or nombreSheet.Contains("@") = True Or _
                   nombreSheet.Contains("!") = True Or nombreSheet.Contains("#") = True Or _
                   nombreSheet.Contains("$") = True Or nombreSheet.Contains("%") = True Or _
                    nombreSheet.Contains("^") = True Or nombreSheet.Contains("&") = True Or _
                   nombreSheet.Contains("*") = True Or nombreSheet.Contains("`") = True Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 1, 1).Hyperlinks.Add _
                    (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(j + 1, 1), _
                     Address:="", SubAddress:="'" & nombreSheet & "'!A1", _
                     TextToDisplay:=nombreSheet)

                Else
                    ' Names that match none of the checks above are quoted in the link too, as
                    ' in 'Data'!A1.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 1, 1).Hyperlinks.Add _
                    (Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(j + 1, 1), _
                     Address:="", SubAddress:="'" & nombreSheet & "'!A1", _
                     TextToDisplay:=nombreSheet)
                End If

                ' Application.Cells refers to the active sheet, which is still the index sheet, so
                ' these values land in the same row as the hyperlink.
                Globals.ThisAddIn.Application.Cells(j + 1, 2).value = "Sheet"
                ' This uses the untouched sheet name, which matches the Worksheets key.
                Globals.ThisAddIn.Application.Cells(j + 1, 3).value = Globals.ThisAddIn.Application.Worksheets(nombreSheetSinEspacios).UsedRange.Rows.count
                Globals.ThisAddIn.Application.Cells(j + 1, 4).value = Globals.ThisAddIn.Application.Worksheets(nombreSheetSinEspacios).UsedRange.Columns.count
                ' No.Of Cells is the product of the two counts just written, so a used range of 10
                ' rows by 4 columns gives 40; UsedRange starts at the first used cell rather than
                ' A1, so the counts describe that block only.
                Globals.ThisAddIn.Application.Cells(j + 1, 5).value = Globals.ThisAddIn.Application.Cells(j + 1, 3).value * Globals.ThisAddIn.Application.Cells(j + 1, 4).value
                j = j + 1
            End If
        Next
        ' Colours the index tab by Excel palette index rather than by an RGB value.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

        ' Autofit runs after the loop so the widths fit the longest sheet name and count written.
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        ' The move comes last, so the loop above walked the sheets while the index still sat after
        ' the starting sheet; afterwards the index is the first worksheet.
        Globals.ThisAddIn.Application.ActiveSheet.Move(before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1))
        ' With no declared return type the function returns Object, and an empty string is its
        ' only result.
        Return String.Empty

    End Function
End Class
