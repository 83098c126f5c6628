' Menu handlers on the shared GlobalFunctions class that work on the active Excel workbook through
' Globals.ThisAddIn.Application. The currency, time and sheet-name handlers first save a copy of
' the workbook to a per-user undo folder and store its path in UndoFileLocation and its name in
' UndoFileName. They then ask for Yes/No confirmation and change the sheet directly. The other
' handlers call GlobalVariable1.LoadGlobalVariables, do nothing when CheckVal is 1, and otherwise
' end the progress bar and open a modal form. Most handlers also log their use through
' eCAAT_UpdateMostUsedFunctions, and Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text

Imports SolroTix.eCAATFunctions_Backburner
Imports SolroTix.TestingFunctions


Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Both undo globals are cleared first, so a backup that fails leaves UndoFileLocation as
    ''' Nothing rather than pointing at an older copy. Any backup error is swallowed by the empty
    ''' Catch, and the conversion then goes ahead with no backup.
    ''' </summary>
    Public Shared Sub Mnu_ConvertToCurrency_Click_new()
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim strUndoFileLocation As String = Nothing
            ' Environment.UserName gives each Windows user a separate UndoFiles folder.
            strUndoFileLocation = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' Element 0 holds the name without its extension, and element 1 holds the extension
            ' with its dot. For "Sales.xlsx" the backup becomes "Sales_undo.xlsx".
            Dim strOriginalFileName() As String = {System.IO.Path.GetFileNameWithoutExtension(Globals.ThisAddIn.Application.ActiveWorkbook.Name), System.IO.Path.GetExtension(Globals.ThisAddIn.Application.ActiveWorkbook.Name)}
            strOriginalFileName(0) = strOriginalFileName(0) & "_undo"
            ' The backup name is the same on every call, so any earlier backup of a workbook with
            ' this name is deleted and only the latest one is kept.
            System.IO.File.Delete(strUndoFileLocation & "\" & strOriginalFileName(0) & strOriginalFileName(1))
            UndoFileLocation = strUndoFileLocation & "\" & strOriginalFileName(0) & strOriginalFileName(1) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try
        'end of saving

        Try
            ' Answering No skips the formatting, but the usage is still recorded below.
            If (MessageBox.Show("This Function Converts the selected cells of a column to Currency Format.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(Windows.Forms.DialogResult.Yes)) Then
                ' The late-bound Selection address is compared with Nothing, which VB treats as an
                ' empty string, so an empty address shows the prompt and exits.
                Dim r As String = Globals.ThisAddIn.Application.Selection.address
                If (r = Nothing) Then
                    Windows.Forms.MessageBox.Show("Select the cells to convert to Currency format", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The range is re-selected by address on the active sheet, and the number format
                ' then applies to the whole selection. Only the display of the values changes, not
                ' the values themselves.
                Globals.ThisAddIn.Application.ActiveSheet.range(r).Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "$ #,##0.00"
            End If

            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("To Currency") 'tab,mosfunctions
        Catch ex As Exception
            ' Any failure in the block, including the usage logging, lands here.
            MessageBox.Show("The selected cells could not be converted to Currency format.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Splits H:M:S text in the active cell's column into days, hours and minutes, written as three
    ''' new columns just past the used range.
    ''' </summary>
    Public Shared Sub Mnu_ConvertTimeToDDHHMM_Click_new()
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim strUndoFileLocation As String = Nothing
            strUndoFileLocation = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strOriginalFileName() As String = {System.IO.Path.GetFileNameWithoutExtension(Globals.ThisAddIn.Application.ActiveWorkbook.Name), System.IO.Path.GetExtension(Globals.ThisAddIn.Application.ActiveWorkbook.Name)}
            strOriginalFileName(0) = strOriginalFileName(0) & "_undo"
            System.IO.File.Delete(strUndoFileLocation & "\" & strOriginalFileName(0) & strOriginalFileName(1))
            UndoFileLocation = strUndoFileLocation & "\" & strOriginalFileName(0) & strOriginalFileName(1) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try
        'end of saving

        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try

            If (MessageBox.Show("This Function Converts the entire column into Days-Hour-Minute format !", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes) Then

                ' The source column is taken from the active cell, not from the selection.
                Dim intCol As Long = Globals.ThisAddIn.Application.ActiveCell.Column
                Dim intColUsedRowCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                ' The output columns go at positions count+1 to count+3, so they sit directly
                ' after the used range only when that range starts in column A.
                Dim intColUsedColCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                Dim strTimeFormat() As String
                Dim strHours As String
                Dim strMinutes As String
                Dim strSeconds As String
                Dim strVar As String

                ' Row 1 is treated as the header row.
                For intRow As Long = 2 To intColUsedRowCount Step 1
                    Try

                        strVar = Globals.ThisAddIn.Application.ActiveSheet.Cells(intRow, intCol).Value
                        ' The cell value must be text with at least three colon-separated parts.
                        ' Otherwise the index access fails, the inner Catch skips the row, and its
                        ' output cells stay blank. The seconds are read but never used.
                        strTimeFormat = strVar.Split(":")
                        strHours = strTimeFormat(0)
                        strMinutes = strTimeFormat(1)
                        strSeconds = strTimeFormat(2)
                        ' Hours and minutes are folded into total minutes. For example, "50:30:15"
                        ' gives 50*60+30 = 3030.
                        strMinutes = (CDbl(strHours) * 60) + CDbl(strMinutes)

                        ' CLng rounds fractional minutes before the integer division. Continuing
                        ' the example, 3030 \ 1440 = 2 days.
                        Dim intDays As Integer = CLng(strMinutes) \ 1440 'cast as integer because of errors
                        ' 3030 - 2880 leaves 150 minutes, which gives 150 \ 60 = 2 hours and 150
                        ' Mod 60 = 30 minutes.
                        strMinutes = CDbl(strMinutes) - (intDays * 1440)
                        Dim intHours As Integer = CLng(strMinutes) \ 60
                        Dim intMinutes As Integer = CDbl(strMinutes) Mod 60

                        ' The headers are rewritten on every parsed row, so they appear only if at
                        ' least one row parses.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, intColUsedColCount + 1).value = "Days"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, intColUsedColCount + 2).value = "Hour"
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, intColUsedColCount + 3).value = "Minute"

                        ' Format pads the values with zeros, so the example is written as "002",
                        ' "02" and "30".
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(intRow, intColUsedColCount + 1).value = Format(intDays, "000")
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(intRow, intColUsedColCount + 2).value = Format(intHours, "00")
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(intRow, intColUsedColCount + 3).value = Format(intMinutes, "00")

                    Catch ex As Exception

                    End Try
                Next intRow
            End If
            ' The usage is logged even when the user answered No.
            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Time To Day:Hour:Min")

            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' This shows only for errors outside the per-row Try, because row-level errors are
            ' swallowed silently.
            MessageBox.Show("Provide time format in HH:MM:SS format, preceeding with ' Quotes", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' When CheckVal is 1 after loading the globals, no form opens and only the usage is logged.
    ''' Otherwise CheckVal is reset to 0 and the progress bar ends. An empty gCFStr then exits
    ''' before the usage is logged, and any exception is swallowed without a message.
    ''' </summary>
    Public Shared Sub Mnu_LowerCase_Click_new()
        Try
            Call GlobalVariable1.LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                Call GlobalVariable1.EndProgressBar()
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim objTemp As New Frm_LowerCase
                objTemp.ShowDialog()
            End If
            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Lower Case") 'tab,mosfunctions
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same flow as the lower-case handler but opens Frm_UpperCase.
    ''' </summary>
    Public Shared Sub Mnu_UpperCase_Click_new()
        Try
            Call GlobalVariable1.LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                Call GlobalVariable1.EndProgressBar()
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim objTemp As New Frm_UpperCase
                objTemp.ShowDialog()
            End If
            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Upper Case") 'tab,mosfunctions
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same flow but opens Frm_TitleCase.
    ''' </summary>
    Public Shared Sub Mnu_TitleCase_Click_new()
        Try
            Call GlobalVariable1.LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                Call GlobalVariable1.EndProgressBar()
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim objTemp As New Frm_TitleCase
                objTemp.ShowDialog()
            End If
            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Title Case") 'tab,mosfunctions
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same flow but opens Frm_SentenceCase.
    ''' </summary>
    Public Shared Sub Mnu_SentanceCase_Click_new()
        Try
            Call GlobalVariable1.LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                Call GlobalVariable1.EndProgressBar()
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim objTemp As New Frm_SentenceCase
                objTemp.ShowDialog()
            End If
            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Sentence Case") 'tab,mosfunctions
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' This follows the same flow, including the gCFStr check, but opens Frm_WrapMergeAutofit.
    ''' </summary>
    Public Shared Sub Mnu_WrapMergeAutofit_Click_new()
        Try
            Call GlobalVariable1.LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                Call GlobalVariable1.EndProgressBar()
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim objTemp As New Frm_WrapMergeAutofit
                objTemp.ShowDialog()
            End If
            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Wrap, Merge & Autofit") 'tab,mosfunctions
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Renames the active sheet to the active cell's value after taking a backup.
    ''' </summary>
    Public Shared Sub Mnu_ChangeSheetName_Click_new()

        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim strUndoFileLocation As String = Nothing
            strUndoFileLocation = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strOriginalFileName() As String = {System.IO.Path.GetFileNameWithoutExtension(Globals.ThisAddIn.Application.ActiveWorkbook.Name), System.IO.Path.GetExtension(Globals.ThisAddIn.Application.ActiveWorkbook.Name)}
            ' The backup name carries a yyyyMMdd date plus the hour, minute and second without
            ' zero padding, so each call keeps its own copy. Two calls within the same second
            ' share a name, and the Delete then replaces the earlier copy.
            strOriginalFileName(0) = strOriginalFileName(0) & "_undo" & Date.Now.Date.ToString("yyyyMMdd") & "_" & Date.Now.Hour & "_" & Date.Now.Minute & "_" & Date.Now.Second
            System.IO.File.Delete(strUndoFileLocation & "\" & strOriginalFileName(0) & strOriginalFileName(1))
            UndoFileLocation = strUndoFileLocation & "\" & strOriginalFileName(0) & strOriginalFileName(1) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
            ' The usage is logged inside the backup Try, so a failed backup also skips the
            ' logging.
            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Change Sheet Name") 'tab,mosfunctions
        Catch ex As Exception
        End Try

        Try
            If (MessageBox.Show("Do you want to change the selected sheet name to active cell value? ", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes) Then
                ' An empty or numeric cell is converted to a string here. Any error from the
                ' rename, such as a name Excel rejects, goes to the Catch message.
                Dim strSheetName As String = Globals.ThisAddIn.Application.ActiveWindow.ActiveCell.Value
                Globals.ThisAddIn.Application.ActiveSheet.Name = strSheetName
            End If
        Catch ex As Exception
            MessageBox.Show("Check the Selected cell value.", "eCAAT TS", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' GFName is set before the globals are loaded. Unlike the case handlers, this one does not
    ''' check gCFStr.
    ''' </summary>
    Public Shared Sub Mnu_MoveMinusSignToFront_Click_new()
        GlobalVariable1.GFName = "Move Minus Sign To Front"
        Try
            Call GlobalVariable1.LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                Call GlobalVariable1.EndProgressBar()
                Dim objTemp As New Frm_MoveNegativeSign
                objTemp.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        ' The usage logging and the ScreenUpdating reset sit after the Try, so they run even when
        ' an exception was swallowed.
        GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Move (-) Sign To Front") 'tab,mosfunctions
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub


    ''' <summary>
    ''' Unlike the handlers above, this one ends the progress bar and shows the exception text on
    ''' failure.
    ''' </summary>
    Public Shared Sub Mnu_ReversePolarity_Click_new()
        GlobalVariable1.GFName = "Reverse Polarity"
        Try
            Call GlobalVariable1.LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                Call GlobalVariable1.EndProgressBar()
                Dim objTemp As New Frm_ReversePolarity
                objTemp.ShowDialog()
            End If
            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Reverse Polarity") 'tab,mosfunctions
        Catch ex As Exception
            Call GlobalVariable1.EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Alerts and redraw are turned back on whether or not the form or the Catch ran, so Excel
        ' is left with both enabled.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

End Class
