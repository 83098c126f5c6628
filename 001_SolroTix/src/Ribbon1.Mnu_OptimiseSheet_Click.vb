' Handles the ribbon command that rebuilds the current workbook as a new timestamped .xlsx in the
' same folder. Each worksheet's cells are copied through the clipboard into a fresh sheet, and the
' rows and columns beyond the last used cell or shape are deleted. The sheets are then put back in
' the source order, blank sheets are removed, and the names of any sheets that failed are
' reported. The source is found by the shared WBName and the copy by its saved file name, so the
' new workbook must be created and saved before the copy loop starts. Option Compare Text makes
' the string comparisons below, including the sheet-name check, case-insensitive.
Option Compare Text

Imports CoreAudioApi
Imports DocumentFormat.OpenXml.Drawing.Diagrams
Imports DocumentFormat.OpenXml.Wordprocessing
Imports eCAATControles
Imports Microsoft.Office.Interop
Imports Outlook = Microsoft.Office.Interop.Outlook

Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Tools.Ribbon
Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading
Imports VB = Microsoft.VisualBasic

Partial Public Class Ribbon1
    Private Sub Mnu_OptimiseSheet_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_OptimiseSheet.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            ' When either flag reads "Yes" the command stops here; an error in the check is
            ' swallowed and the command carries on.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Call ExcelDisplayAndScreenupdationFalseStatus()

        If MessageBox.Show("This function creates a new copy of the current worksheet without references of past version thus optimising file size." & vbCrLf & "Do you want to continue?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
            Call ExcelDisplayAndScreenupdationFalseStatus()
            Try
                Call LoadGlobalVariables()
                ' When CheckVal is 1 after LoadGlobalVariables, only the progress bar is ended and
                ' no copy is made.
                If CheckVal = 1 Then
                    Call EndProgressBar()
                Else
                    CheckVal = 0
                    AvailableSheets = New ArrayList()
                    Dim sheet
                    ' Application.Worksheets refers to the active workbook, so these are the names
                    ' of the workbook being optimised, in tab order.
                    For Each sheet In Globals.ThisAddIn.Application.Worksheets
                        AvailableSheets.Add(sheet.Name)
                    Next
                    If AvailableSheets.Count = 0 Then
                        MessageBox.Show("No Sheet available to perform.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    Call STartProgressBar()

                    Dim mylist As New ArrayList
                    Dim myindexList As New ArrayList
                    For i As Integer = 0 To AvailableSheets.Count - 1
                        Dim strData As String
                        strData = AvailableSheets.Item(i).ToString()
                        ' Trailing dollar signs are stripped, so "Data$" is looked up as "Data";
                        ' AvailableSheets keeps the untrimmed names.
                        strData = strData.TrimEnd("$")
                        mylist.Add(strData)
                        myindexList.Add(i + 1)
                    Next
                    Call EmpCol()

                    Try
                        Dim currentWBPath As String = Globals.ThisAddIn.Application.ActiveWorkbook.Path & "\"
                        ' Each date and time part is written without zero padding, in the order
                        ' day_month_year_hour_minute_second, so file names from different seconds
                        ' differ.
                        Dim OptimisedFIleName As String = "eCAAT_OptimiseSh_" & Now.Day & "_" & Now.Month & "_" & Now.Year & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second & ".xlsx"
                        Call ExcelDisplayAndScreenupdationFalseStatus()
                        ' Workbooks.Add makes the new workbook active, so SaveAs writes it beside
                        ' the source under the timestamped name used later to activate it.
                        Globals.ThisAddIn.Application.Workbooks.Add
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(currentWBPath & OptimisedFIleName)
                        Call EndProgressBar()
                        tm.Interval = 10000
                        AddHandler tm.Tick, AddressOf tmTick
                        tm.Start()
                        MessageBox.Show("Ready to optimise. Click OK to proceed.")

                        Call STartProgressBar()

                        Try
                            ' Removes the default blank sheets of the new workbook. Excel refuses
                            ' to delete a workbook's last sheet, and that error ends the loop, so
                            ' one blank sheet survives and can hold a name the copies need.
                            For Each RangeSheets As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(RangeSheets.UsedRange) = 0 Then
                                    RangeSheets.Delete
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        Dim FailedSheets As New ArrayList
                        For index As Integer = 0 To mylist.Count - 1
                            Try
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                ' The source is reactivated for every sheet, because the previous
                                ' pass left the new workbook active.
                                Globals.ThisAddIn.Application.Workbooks.Item(WBName).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(mylist.Item(index)).Select
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(mylist.Item(index)).Cells.Select
                                Globals.ThisAddIn.Application.Selection.copy
                                ' Selecting A1 leaves the source sheet with a single-cell
                                ' selection; the copied range stays on the clipboard.
                                Globals.ThisAddIn.Application.Cells(1, 1).select
                                Globals.ThisAddIn.Application.Workbooks.Item(OptimisedFIleName).Activate()
                                ' The added sheet becomes the active sheet, which the naming and
                                ' paste steps below act on.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Add()
                                Try
                                    ' If the name is held by a blank sheet, that sheet gives it up.
                                    ' Otherwise the "_OpSh" suffix is tried next. If that also
                                    ' fails, the sheet keeps Excel's default name.
                                    Globals.ThisAddIn.Application.ActiveSheet.Name = mylist.Item(index)
                                Catch ex As Exception
                                    ' Only a blank sheet is made to give up a wanted name: it is
                                    ' renamed with "_OpSh" and the copy takes the original name.
                                    Try
                                        Dim TakenSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(mylist.Item(index))
                                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(TakenSheet.UsedRange) = 0 Then
                                            TakenSheet.Name = mylist.Item(index) & "_OpSh"
                                            Globals.ThisAddIn.Application.ActiveSheet.Name = mylist.Item(index)
                                        End If
                                    Catch ex2 As Exception

                                    End Try
                                    ' If the name is still taken by a non-blank sheet or is
                                    ' otherwise rejected, the suffixed name is tried; if that also
                                    ' fails, Excel's default name stays.
                                    If Globals.ThisAddIn.Application.ActiveSheet.Name <> mylist.Item(index) Then
                                        Try
                                            Globals.ThisAddIn.Application.ActiveSheet.Name = mylist.Item(index) & "_OpSh"
                                        Catch ex1 As Exception

                                        End Try
                                    End If
                                End Try
                                Globals.ThisAddIn.Application.ActiveSheet.Paste
                                Dim MaxRowNum, MaxColNum As Long
                                Dim LstCol1, LstCol2 As Excel.Range
                                Dim LstRow1, LstRow2 As Excel.Range
                                ' A backward Find for "*" starting after A1 wraps around to the
                                ' last filled cell. Searching by columns gives the last used
                                ' column and searching by rows gives the last used row. Both
                                ' formulas and values are searched, and the larger result wins.
                                ' Find returns Nothing on an empty sheet, so that bound stays 0.
                                LstCol1 = Globals.ThisAddIn.Application.ActiveSheet.Cells.Find(What:="*", After:=Globals.ThisAddIn.Application.ActiveSheet.Range("A1"), LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByColumns, SearchDirection:=Excel.XlSearchDirection.xlPrevious)
                                LstCol2 = Globals.ThisAddIn.Application.ActiveSheet.Cells.Find(What:="*", After:=Globals.ThisAddIn.Application.ActiveSheet.Range("A1"), LookIn:=Excel.XlFindLookIn.xlValues, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByColumns, SearchDirection:=Excel.XlSearchDirection.xlPrevious)
                                LstRow1 = Globals.ThisAddIn.Application.ActiveSheet.Cells.Find(What:="*", After:=Globals.ThisAddIn.Application.ActiveSheet.Range("A1"), LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlPrevious)
                                LstRow2 = Globals.ThisAddIn.Application.ActiveSheet.Cells.Find(What:="*", After:=Globals.ThisAddIn.Application.ActiveSheet.Range("A1"), LookIn:=Excel.XlFindLookIn.xlValues, LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlPrevious)
                                If LstCol1 Is Nothing Then ' if lst_Col1 is blank
                                    MaxColNum = 0
                                Else
                                    MaxColNum = (LstCol1.Column)  'gives the last Column from used range
                                End If
                                If LstCol2 IsNot Nothing Then
                                    MaxColNum = Globals.ThisAddIn.Application.WorksheetFunction.Max(MaxColNum, LstCol2.Column)
                                End If
                                If LstRow1 Is Nothing Then ' if lst_row1 is blank
                                    MaxRowNum = 0
                                Else
                                    MaxRowNum = (LstRow1.Row)  'gives the last row from used range
                                End If
                                If LstRow2 IsNot Nothing Then
                                    MaxRowNum = Globals.ThisAddIn.Application.WorksheetFunction.Max(MaxRowNum, LstRow2.Row)
                                End If
                                ' Extends the bounds so floating shapes are not cut off. Each loop
                                ' walks from the shape's top-left cell until a cell edge lies past
                                ' the shape's far edge. For a shape anchored at row 3 whose bottom
                                ' falls inside row 5, y ends at 6, so one row past the shape is
                                ' kept.
                                For Each sh As Excel.Shape In Globals.ThisAddIn.Application.ActiveSheet.Shapes
                                    Dim y As Long = 0
                                    Dim x As Long = 0
                                    y = sh.TopLeftCell.Row
                                    x = sh.TopLeftCell.Column
                                    If y > 0 And x > 0 Then
                                        While Globals.ThisAddIn.Application.ActiveSheet.Cells(y, x).Top <= sh.Top + sh.Height
                                            y = y + 1
                                        End While
                                        If y > MaxRowNum Then
                                            MaxRowNum = y
                                        End If
                                        ' The column walk runs on row y, the row found below the
                                        ' shape; column positions are the same on every row, so
                                        ' the result is unaffected.
                                        While Globals.ThisAddIn.Application.ActiveSheet.Cells(y, x).Left <= sh.Left + sh.Width
                                            x = x + 1
                                        End While
                                        If x > MaxColNum Then
                                            MaxColNum = x
                                        End If
                                    End If
                                Next
                                ' Deletes every column after MaxColNum. With MaxColNum 0, as on an
                                ' empty sheet, this starts at column 1 and clears all columns.
                                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, MaxColNum + 1), Globals.ThisAddIn.Application.ActiveSheet.Cells(Globals.ThisAddIn.Application.ActiveSheet.Rows.Count, Globals.ThisAddIn.Application.ActiveSheet.Columns.Count)).EntireColumn.Delete()
                                ' With MaxRowNum 40 the range is A41 down to the last row, so rows
                                ' 41 onward are deleted; with 0 it starts at row 1.
                                Globals.ThisAddIn.Application.ActiveSheet.Range(("A" & MaxRowNum + 1 & ":A") & Globals.ThisAddIn.Application.ActiveSheet.Rows.Count).EntireRow.Delete()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                ' Column A is widened first, and the AutoFit that follows then
                                ' sizes every column to its contents.
                                Globals.ThisAddIn.Application.Columns("A:A").ColumnWidth = 75
                                Globals.ThisAddIn.Application.Cells.Select
                                Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                            Catch ex As Exception
                                ' A failure anywhere in this sheet's pass records its name for the
                                ' final message, and the loop moves on to the next sheet.
                                FailedSheets.Add(mylist.Item(index))
                            End Try
                        Next

                        Globals.ThisAddIn.Application.Workbooks.Item(OptimisedFIleName).Activate()
                        Try
                            ' Moving the names to the front from last to first rebuilds the source
                            ' order: for A, B, C, C is moved first, then B before C, then A before
                            ' B. A name that is not found in the new workbook raises an error that
                            ' ends the reordering.
                            For index As Integer = AvailableSheets.Count - 1 To 0 Step -1
                                Globals.ThisAddIn.Application.Worksheets(AvailableSheets(index)).Move(Before:=Globals.ThisAddIn.Application.Worksheets(1))
                            Next
                        Catch ex As Exception

                        End Try

                        Try
                            ' A second cleanup pass removes blank sheets left over, such as the
                            ' default sheet renamed with "_OpSh" or copies of empty sheets.
                            For Each RangeSheets As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(RangeSheets.UsedRange) = 0 Then
                                    RangeSheets.Delete
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        Dim oldr, oldc As String
                        oldr = Nothing : oldc = Nothing
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                        ' Saves the new workbook, which is active at this point; clearing the
                        ' clipboard releases the last copied range.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Clipboard.Clear()
                        Call EndProgressBar()
                        If FailedSheets.Count = 0 Then
                            MessageBox.Show("Successfully Optimised the workbook.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show("The workbook was optimised, but these sheets could not be copied: " & String.Join(", ", FailedSheets.ToArray()), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                        Try
                            ' The active workbook's folder is the source folder, so this reads the
                            ' size of the source file in kilobytes. Any error here is ignored.
                            Dim file1 As New System.IO.FileInfo(Globals.ThisAddIn.Application.ActiveWorkbook.Path & "\" & WBName)
                            oldr = file1.Length / 1024
                            Dim file2 As New System.IO.FileInfo(Globals.ThisAddIn.Application.ActiveWorkbook.Path & "\" & WBName)
                            oldc = file2.Length / 1024
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                        ' Runs when creating, saving or copying fails outside the per-sheet
                        ' handling: the progress bar is ended, alerts and screen updating are
                        ' restored, and the error text is shown.
                        Call EndProgressBar()
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                End If
            Catch ex As Exception

            End Try
            Call ExcelDisplayAndScreenupdationTrueStatus()
            ' Records the use of this command under the name "Optimise Workbook", unless an
            ' earlier Exit Sub skipped it.
            Call eCAAT_UpdateMostUsedFunctions("Optimise Workbook")
        Else
            ' Answering No only restores the display state and leaves without creating a file.
            Call ExcelDisplayAndScreenupdationTrueStatus()
            Exit Sub
        End If
        Call ExcelDisplayAndScreenupdationTrueStatus()

        Try
            ' Add_MixPanel runs on a thread-pool task that is not awaited, so the handler returns
            ' without waiting; the Catch here only covers starting the task.
            System.Threading.Tasks.Task.Run(Function() Add_MixPanel(Mnu_OptimiseSheet.Label, Group_Curate.Label, Mnu_Transform.Label))
        Catch ex As Exception

        End Try

    End Sub
End Class
