' A Windows form for an Excel add-in that lists the workbook's worksheet names when it loads. On
' OK, it reorders the worksheets alphabetically in place and saves the workbook. It can then build
' an index sheet that lists every other worksheet with its visibility and used-range size. Option
' Compare Text makes the "<" comparison of sheet names case-insensitive. While OK works,
' ScreenUpdating and DisplayAlerts are switched off; they are switched back on at the end of OK or
' by Cancel.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports WINCER_PF.processThread
Public Class Frm_SortWorkShtAlphabetic

    Private Sub Frm_SortWorkShtAlphabetic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sheet As Object
        If eCAAT_BI_SelectState = True Then
            QuickTip = "SortByWorksheetName"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "SortByWorksheetName"
        Else
            QuickTip = "SortByWorksheetName"
        End If

        ' Any error while reading sheet names is swallowed, so the list box may be left partly
        ' filled.
        Try
            For Each sheet In Globals.ThisAddIn.Application.Worksheets
                lb_ArrangeSheets.Items.Add(sheet.Name)
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
        ' Restores the application flags that OK switches off, in case the form is dismissed after
        ' a failed run.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' The help file is chosen by the state flags, with the BI flag checked before the TS flag;
        ' the topic page is the same in every case.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SortByWorksheetName.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SortByWorksheetName.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SortByWorksheetName.html")
        End If
    End Sub
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Dim FrmTip As Frm_TipOftheDay
        FrmTip = New Frm_TipOftheDay
        FrmTip.ShowDialog()
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        Dim i As Integer, j As Integer
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        EmptyGlobalVariables()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        WINCER_PF.processThread.Show("Loading Results, Please Wait..")
        Try
            Globals.ThisAddIn.Application.Application.ScreenUpdating = False
            Dim TtlSheet As Integer = Globals.ThisAddIn.Application.Worksheets.Count
            ' A lone sheet has nothing to sort, so the method restores the flags and returns
            ' without saving, closing the form or building an index.
            If (TtlSheet = 1) Then
                WINCER_PF.processThread.Close()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Exit Sub
            Else
                ' Selection-style sort: for each slot i, any later sheet whose name is smaller is
                ' moved in front of slot i. A Move shifts slots i..j-1 right by one, so
                ' Worksheets(i) is always the smallest name seen so far. Example with C, A, B:
                ' i=1, j=2 moves A to give A, C, B; j=3 leaves it (B > A); i=2, j=3 moves B to
                ' give A, B, C.
                For i = 1 To TtlSheet - 1
                    For j = (i + 1) To TtlSheet
                        ' This is a text comparison, not a numeric one, so "Sheet10" sorts before
                        ' "Sheet2".
                        If Globals.ThisAddIn.Application.Worksheets(j).Name < Globals.ThisAddIn.Application.Worksheets(i).Name Then
                            Globals.ThisAddIn.Application.Worksheets(j).Move(Before:=Globals.ThisAddIn.Application.Worksheets(i))
                        End If
                    Next
                Next

                ' The save happens before any index sheet is added, so that sheet is not part of
                ' this save.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                WINCER_PF.processThread.Close()
                Me.Close()
            End If

        Catch ex As Exception
            WINCER_PF.processThread.Close()
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try

        ' Also reached after a caught error, but not after the single-sheet early exit.
        If Chk_IndexSheet.Checked Then
            IndexSheets()
        Else
        End If

        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    Private Sub IndexSheets()
        Try
            Dim RowCount As Long = 1
            ' The new sheet is inserted after the sheet that was active before. Worksheets.Add
            ' then makes the new sheet active, so every later ActiveSheet and Application.Cells
            ' reference in this method points at the index sheet.
            Dim SheetName As Object = Globals.ThisAddIn.Application.ActiveSheet.Name
            GFName = "Index"
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim sheet As Microsoft.Office.Interop.Excel.Worksheet
            sheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Type:=Microsoft.Office.Interop.Excel.XlSheetType.xlWorksheet, After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetName))
            Try
                ' Removes a sheet left by an earlier run. Alerts are off, so Excel shows no delete
                ' prompt; if no such sheet exists, the error is ignored.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets("IndexSheet").delete
            Catch ex As Exception
            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Dim ActSheetName As String = "IndexSheet"
            Try
                ' If the name lookup throws, the sheet is named GFName, an underscore and the
                ' value of gReFirstFld, for example "Index_" followed by that value.
                Dim KName As String = ListOfSheetNames(ActSheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = KName
            Catch ex As Exception
                Globals.ThisAddIn.Application.ActiveSheet.Name = GFName & "_" & gReFirstFld
            End Try

            With sheet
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

                ' Each header cell is also given a defined name matching its caption.
                .Cells(1, 1).Name = "SheetName"
                .cells(1, 2).Name = "Type"
                .cells(1, 3).Name = "No.Rows"
                .cells(1, 4).Name = "No.Columns"
                .cells(1, 5).Name = "No.OfCells"

            End With

            Dim wb As Microsoft.Office.Interop.Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook
            Dim i As Integer = 1
            ' i counts only the rows written, so the next listed sheet always goes on row i+1
            ' directly under the last one. The index sheet itself is skipped by comparing names
            ' with the active sheet.
            For Each ws In wb.Worksheets
                If ws.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then
                    Dim SName As String = ws.Name
                    ' Hidden and very hidden sheets are listed as plain text, because a link to a
                    ' sheet that cannot be shown would not help the user.
                    If ws.Visible = XlSheetVisibility.xlSheetHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).value = SName
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Hidden Sheet"
                    ElseIf ws.Visible = XlSheetVisibility.xlSheetVeryHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).value = SName
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Very Hidden Sheet"
                    ElseIf ws.Visible = XlSheetVisibility.xlSheetVisible Then
                        ' The link target wraps the name in single quotes so names with spaces or
                        ' symbols still resolve; for example, "My Data" becomes 'My Data'!A1.
                        If SName.Contains(" ") Then
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & SName & "'!A1", TextToDisplay:=SName)
                        ElseIf SName.Contains("@") Or SName.Contains("!") Or SName.Contains("#") Or SName.Contains("$") Or SName.Contains("%") Or SName.Contains("^") Or SName.Contains("&") Or SName.Contains("*") Or SName.Contains("`") Or SName.Contains("-") Then
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & SName & "'!A1", TextToDisplay:="'" & SName & "" & "")
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & SName & "'!A1", TextToDisplay:=SName)
                        End If
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Sheet"
                    End If
                    ' The counts describe the size of the used range wherever it starts on the
                    ' sheet. For example, a used range of B2:E11 gives 10 rows, 4 columns and 40
                    ' cells.
                    Globals.ThisAddIn.Application.Cells(i + 1, 3).value = Globals.ThisAddIn.Application.Worksheets(SName).UsedRange.Rows.count
                    Globals.ThisAddIn.Application.Cells(i + 1, 4).value = Globals.ThisAddIn.Application.Worksheets(SName).UsedRange.Columns.count
                    Globals.ThisAddIn.Application.Cells(i + 1, 5).value = Globals.ThisAddIn.Application.Cells(i + 1, 3).value * Globals.ThisAddIn.Application.Cells(i + 1, 4).value
                    i = i + 1
                Else
                End If
            Next

            ' The index sheet's tab is colored and its columns are fitted, and then the sheet is
            ' moved ahead of the sorted sheets so it comes first.
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
            Globals.ThisAddIn.Application.ActiveSheet.Move(before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1))
            EnableDisableMenuAfterExcelView()
        Catch ex As Exception

        End Try

    End Sub
End Class
