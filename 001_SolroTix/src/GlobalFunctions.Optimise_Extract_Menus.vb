' Adds Excel menu commands that work on the active sheet or workbook: copy the visible cells to a
' new sheet, open the Harmonise Worksheet and Extract Numeric/Characters forms, copy every sheet
' into a new timestamped workbook, export the active sheet as PDF, and replace formulas with their
' values. The commands share state in GlobalVariable1, such as CheckVal, WBName and tabname, and
' LoadGlobalVariables is called before that state is read. Most commands switch off ScreenUpdating
' and DisplayAlerts while they run and switch them back on afterwards. Each command ends by
' passing its label to eCAAT_UpdateMostUsedFunctions, unless it leaves early through Exit Sub.
Imports System.Diagnostics.Eventing.Reader
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.XlBorderWeight
Imports Microsoft.Office.Interop.Excel.XlDirection
Imports Microsoft.Office.Interop.Excel.XlFindLookIn
Imports Microsoft.Office.Interop.Excel.XlLineStyle
Imports Microsoft.Office.Interop.Excel.XlLookAt
Imports Microsoft.Office.Interop.Excel.XlLookIn
Imports Microsoft.VisualBasic.CompilerServices
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class GlobalFunctions

#Region "Transformation Functions"
    ''---- Extract Vsible Cells Using VBA ----------
    Public Shared Sub Mnu_ExtractVisibleCells_Click()
        Try
            ' With no fields in gCFAllFields the command stops here, and Exit Sub also skips the
            ' usage record at the end.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Try
                ' Only the visible cells of the used range go to the clipboard, so rows or columns
                ' hidden by a filter are left out. If SpecialCells finds nothing to return it
                ' raises an error, which the middle Catch swallows, and no sheet is created.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeVisible).Copy()
                Dim tabname As String = GlobalVariable1.tabname
                ' The name comes from GlobalVariable1.tabname. For example, "Sales$" becomes
                ' "Sales_EC". Excel sheet names are limited to 31 characters, so a longer result
                ' falls back to the fixed name.
                Dim shtname As String = tabname.Replace("$", "")
                shtname = shtname & "_EC"
                If shtname.Length > 31 Then
                    shtname = "ExtractVisibleCells"
                End If
                ' The candidate name is passed through ListOfSheetNames, and its result is what
                ' gets applied below.
                shtname = ListOfSheetNames(shtname)
                Try
                    ' The new sheet is placed after the source sheet and becomes the active sheet,
                    ' so the Paste that follows lands in it.
                    Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    ' The sheet is renamed only after the paste. If the rename fails, exsh catches
                    ' the error and the sheet keeps Excel's default name while still holding the
                    ' data.
                    Globals.ThisAddIn.Application.ActiveSheet.name = shtname
                    ' Setting CutCopyMode to False ends copy mode on the source range once the
                    ' data has been pasted.
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Catch exsh As Exception
                End Try
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try
        ' This line runs even when an error was swallowed above, so failed attempts are still
        ' counted.
        eCAAT_UpdateMostUsedFunctions("Extract Visible Cells")
    End Sub


    '==============================================================================================================================================================================
    '
    ' SUBTITLE         :    This Function Invokes Purify Excel Addin
    '
    '==============================================================================================================================================================================

    Public Shared Sub Mnu_PurifyExcel_Click()

        Try
            Dim purifyExcel As New Frm_HarmoniseWorksheet
            ' The form is shown modally, so the usage record below is written only after the form
            ' closes.
            purifyExcel.ShowDialog()
        Catch ex As Exception

        End Try
        Call GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Harmonise Sheet")
    End Sub


    '==============================================================================================================================================================================
    '
    ' SUBTITLE         :    This Function Invokes Optimised Excel Addin
    '
    '==============================================================================================================================================================================

    Public Shared Sub Mnu_OptimiseSheet_Click()
        Dim TabNames As ArrayList
        Try
            ' ___________________________________________________________________________________________________________________________________________________________________________
            '_____________________________________Module Specific Variable Initialisation_______________________________________________________________________________________________

            GlobalVariable1.LoadGlobalVariables()

            ' ___________________________________________________________________________________________________________________________________________________________________________
            ' ___________________________________________________________________________________________________________________________________________________________________________

            If CheckVal = 1 Then
                ' When CheckVal is 1 after LoadGlobalVariables, Exit Try jumps past all the work
                ' to the usage record at the end.
                Exit Try
            End If

            CheckVal = 0


            ' The list is built from the worksheets of the active workbook, in tab order. That
            ' order later decides the order of sheets in the new workbook.
            AvailableSheets = New ArrayList
            For Each sht In Globals.ThisAddIn.Application.Worksheets
                Call AvailableSheets.Add(sht.Name)
            Next


            If AvailableSheets.Count = 0 Then
                MessageBox.Show("No Sheet available to perform.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Exit Sub leaves before the progress bar starts and before usage is recorded.
                Exit Sub
            End If
            Call STartProgressBar()

            TabNames = New ArrayList()
            For y = 0 To AvailableSheets.Count - 1
                ' A trailing "$" is removed, so "Data$" becomes "Data". The result is used both to
                ' find the source sheet and to name its copy.
                Dim sname As String = AvailableSheets(y).ToString.TrimEnd("$"c)
                TabNames.Add(sname)
            Next
            Try
                '''''' ************************************* New Workbook Creation ******************************************
                Dim WBFullPath As String
                WBFullPath = Globals.ThisAddIn.Application.ActiveWorkbook.Path & "\"
                ' The timestamp parts are not zero-padded, so hour 9 and minute 7 appear as
                ' "_9_7_". The file is created in the same folder as the active workbook.
                Dim NewFileName As String = "eCAAT_OptimiseSh_" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & "_" & Date.Now.Hour & "_" & Date.Now.Minute & "_" & Date.Now.Second & ".xlsx"
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' The added workbook becomes active, and it is saved straight away so that its
                ' window can be found by NewFileName at each pass of the loop below.
                Globals.ThisAddIn.Application.Workbooks.Add()
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(WBFullPath & NewFileName)
                Try
                    ' This pass removes the blank sheets that a new workbook starts with.
                    For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(ws.UsedRange) = 0 Then
                            ws.Delete()
                        End If
                    Next
                Catch ex As Exception
                    ' The failure on the last blank sheet is expected, so the progress bar stays open.
                End Try
                Dim ICnt As Integer
                For ICnt = 0 To TabNames.Count - 1
                    ' Each pass first goes back to the window named WBName, because the new
                    ' workbook is active after the previous paste.
                    Globals.ThisAddIn.Application.Windows.Item(WBName).Activate()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(TabNames(ICnt)).Select

                    ' All cells of the sheet are selected and copied, not just its used range.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(TabNames(ICnt)).Cells.Select()
                    Globals.ThisAddIn.Application.Selection.copy()
                    Globals.ThisAddIn.Application.Windows.Item(NewFileName).Activate()
                    ' The first copy goes into the remaining blank sheet. Each later copy is added
                    ' after the last sheet, so the source order and sheet names are kept.
                    If ICnt > 0 Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count))
                    End If
                    ' The paste goes into the active sheet of the new workbook. That is the sheet
                    ' left over from the first cleanup, or the sheet that was just added.
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    Globals.ThisAddIn.Application.ActiveSheet.Name = TabNames(ICnt)
                Next

                Globals.ThisAddIn.Application.Windows.Item(NewFileName).Activate()
                Try
                    ' Second pass: now that the copies exist, any blank sheet can go.
                    ' Copies of empty source sheets are removed here too.
                    For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(ws.UsedRange) = 0 Then
                            ws.Delete()
                        End If
                    Next
                Catch ex As Exception
                    ' This pass is also expected to fail on the last blank sheet, and closing the
                    ' progress bar here is harmless because EndProgressBar is called again below.
                    EndProgressBar()
                End Try
                Dim FLen As String = Nothing
                Dim FLen2 As String = Nothing
                ' The new workbook is saved again here, because sheets were added, pasted and
                ' deleted after the first SaveAs.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                EndProgressBar()
                MessageBox.Show("Successfully Optimised the workbook.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Try
                    Dim infoReader As System.IO.FileInfo
                    infoReader = New System.IO.FileInfo(Globals.ThisAddIn.Application.ActiveWorkbook.Path & "\" & GlobalVariable1.WBName)
                    ' Dividing Length by 1024 gives kilobytes, and the result is stored as a
                    ' string, so 2048 bytes become "2". Any error while reading the file is
                    ' ignored.
                    FLen = infoReader.Length / 1024
                    Dim infoReader2 As System.IO.FileInfo
                    infoReader2 = New System.IO.FileInfo(Globals.ThisAddIn.Application.ActiveWorkbook.Path & "\" & GlobalVariable1.WBName)
                    FLen2 = infoReader2.Length / 1024
                Catch ex As Exception

                End Try
            Catch Ex As Exception
                ' On any failure in the copy process the progress bar is closed, screen updating
                ' and alerts are restored, and the error message is shown.
                EndProgressBar()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                MessageBox.Show(Ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Optimise Workbook")
    End Sub

    Public Shared Sub Mnu_ExtractSpecificDataType()
        ' GFName is set before LoadGlobalVariables runs, so the label is already in place for the
        ' code that the call and the form run.
        GlobalVariable1.GFName = "Extract Numeric/Characters"
        Try
            ' ___________________________________________________________________________________________________________________________________________________________________________
            '_____________________________________Module Specific Variable Initialisation_______________________________________________________________________________________________
            GlobalVariable1.LoadGlobalVariables()

            ' ___________________________________________________________________________________________________________________________________________________________________________
            ' ___________________________________________________________________________________________________________________________________________________________________________

            If CheckVal = 1 Then
                Exit Try
            End If
            CheckVal = 0


            Dim frmExtractNumericCharacter As New Frm_ExtractNumericCharacter
            ' ShowDialog blocks until the form closes, and any error raised while it is open is
            ' swallowed by the Catch below.
            frmExtractNumericCharacter.ShowDialog()

        Catch ex As Exception
        End Try
        Call GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Extract Specific Data Type")
    End Sub


    '==============================================================================================================================================================================
    '
    ' SUBTITLE         :    This Function Invokes Pdf Format Functionality
    '
    '==============================================================================================================================================================================

    Public Shared Sub Mnu_FileFormat_Click()
        Try
            ' Answering No skips the export, but the usage record below is still written.
            If MessageBox.Show("Do you want to convert the workbook to Pdf Format?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Dim WBFullPath As String
                WBFullPath = Globals.ThisAddIn.Application.ActiveWorkbook.Path & "\"
                ' Only the text before the first dot is kept. For example, "a.b.xlsx" keeps "a",
                ' and the timestamp is appended to it without a separator.
                Dim values() As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString.Split(CChar("."))
                values(0) = values(0) & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & "_" & Date.Now.Hour & "_" & Date.Now.Minute & "_" & Date.Now.Second & ".pdf"
                ' Only the active sheet is exported, and print areas are honoured because
                ' IgnorePrintAreas is False.
                Globals.ThisAddIn.Application.ActiveSheet.ExportAsFixedFormat(Type:=XlFixedFormatType.xlTypePDF, Filename:=WBFullPath & values(0), Quality:=XlFixedFormatQuality.xlQualityStandard, IncludeDocProperties:=True, IgnorePrintAreas:=False, OpenAfterPublish:=False)
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                If MessageBox.Show("File exported successfully. Open file location?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    ' Process.Start is given the path of the PDF itself, so the file opens with
                    ' the default PDF handler.
                    System.Diagnostics.Process.Start(WBFullPath & values(0))
                End If
            End If
        Catch ex As Exception
            ' Alerts and screen updating are restored here as well, because an export failure
            ' skips the lines that would otherwise restore them.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        eCAAT_UpdateMostUsedFunctions("Convert PDF Format")
    End Sub

    '==============================================================================================================================================================================
    '
    ' SUBTITLE         :    This Function Invokes Formula To Values Functionality
    '
    '==============================================================================================================================================================================

    Public Shared Sub Mnu_FormulaToValues_Click()
        Try
            If MessageBox.Show("This function converts the formula value to normal values. " & vbCrLf & " Undo Options is not possible. Do you want to continue?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' The used range is copied and then pasted back onto itself as values only. Each
                ' formula is replaced by its current result, while cells outside the used range
                ' are left alone.
                With Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                    .Copy()
                    .PasteSpecial(XlPasteType.xlPasteValues)
                End With
                ' Clearing CutCopyMode removes the copy marquee left on the range by the Copy
                ' call.
                Globals.ThisAddIn.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            End If
        Catch ex As Exception
            ' The error itself is not reported, and only the application settings are restored
            ' before the usage record is written.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
        Call GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Convert Formula To Values")
    End Sub

#End Region

End Class
