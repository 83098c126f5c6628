' Menu handlers for an Excel add-in that mostly follow one pattern: refresh the shared state with
' LoadGlobalVariables, stop or warn when CheckVal is 1 or the needed fields or sheets are missing,
' open a modal form, then record the command with eCAAT_UpdateMostUsedFunctions. Several sheet and
' print handlers first save a backup copy of the active workbook into a per-user UndoFiles folder
' and keep its path in UndoFileLocation, which Mnu_Undo_Click_New later uses to swap the backup in
' for the workbook. The pivot handler builds a pivot table and a pivot chart on a new sheet from
' the active sheet's used range. Exceptions in every handler are caught and discarded, so a
' failure ends the command with no message. Option Compare Text makes "=" string comparisons here
' case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Data
Imports Microsoft.Win32
Imports System.Resources
Imports Microsoft.Office
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports System.Management
Imports System.Xml.Serialization
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Reflection.Emit

Partial Public Class GlobalFunctions

#Region "Pivt Table"


    ''' <summary>
    ''' Takes the first two field names, using the ordered list when it covers every field and the
    ''' full list otherwise; fewer than two entries throws and the handler ends with nothing shown.
    ''' </summary>
    Public Shared Sub Mnu_PivotChart_Click()
        Try
            LoadGlobalVariables()
            Dim SheetRN As String
            Dim myPivotTableRange As Range
            Dim val1 As String = Nothing
            Dim val2 As String = Nothing
            ' With 5 entries in both lists the ordered fields are used; with 5 in gCFAllFields and
            ' 3 in gCFOrderFields the full list is used.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                val1 = gCFOrderFields(0).ToString
                val2 = gCFOrderFields(1).ToString
            Else
                val1 = gCFAllFields(0).ToString
                val2 = gCFAllFields(1).ToString
            End If
            Dim Sheetname As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim PivtName As String = "PivotChart_" & Sheetname
            SheetRN = Sheetname & "_PivotChart"


            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' Sheets.Add leaves the new sheet active, so the ActiveSheet renames below act on the
            ' new sheet, not the source.
            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Sheetname))
            Try
                PivtName = PivtName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PivtName
            Catch ex As Exception
                ' When the first name is rejected, such as when a sheet of that name already
                ' exists, the current second is appended, turning "PivotChart_Data" into
                ' "PivotChart_Data_37".
                PivtName = PivtName & "_" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = PivtName
            End Try

            Globals.ThisAddIn.Application.Application.DisplayAlerts = True
            ' The source sheet is activated again only to read its UsedRange, which becomes the
            ' pivot cache data.
            Globals.ThisAddIn.Application.Sheets(Sheetname).Activate()
            myPivotTableRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange


            ' Switching back matters because the pivot table destination is taken from
            ' ActiveSheet.Cells(1, 1).
            Globals.ThisAddIn.Application.Sheets(PivtName).Activate()

            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches. _
            Create(SourceType:=Microsoft.Office.Interop.Excel.XlPivotTableSourceType.xlDatabase, SourceData:=myPivotTableRange).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=SheetRN)


            ' The chart is added while the new pivot table sheet is active, and
            ' ActiveChart.PivotLayout below relies on it being bound to that pivot table.
            Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart(Microsoft.Office.Interop.Excel.XlChartType.xlColumnClustered).Select()
            ' "Chart 1" is the name of the first chart on a fresh sheet; the chart is nudged 12
            ' points right and 2 points down.
            Globals.ThisAddIn.Application.ActiveSheet.Shapes("Chart 1").IncrementLeft(12)
            Globals.ThisAddIn.Application.ActiveSheet.Shapes("Chart 1").IncrementTop(2)

            ' The first chosen field becomes the row axis and the second the summed data values.
            With Globals.ThisAddIn.Application.ActiveChart.PivotLayout.PivotTable.PivotFields(val1)
                .Orientation = Microsoft.Office.Interop.Excel.XlPivotFieldOrientation.xlRowField
                .Position = 1
            End With


            With Globals.ThisAddIn.Application.ActiveChart.PivotLayout.PivotTable.PivotFields(val2)
                .Orientation = Microsoft.Office.Interop.Excel.XlPivotFieldOrientation.xlDataField
                .Position = 1
            End With


        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region "Navigation"

    ''' <summary>
    ''' Clearing UndoFileLocation means a later Undo finds no backup, since this command saves none.
    ''' </summary>
    Public Shared Sub Mnu_Selection_Navigator_Click_New()
        UndoFileLocation = Nothing
        Try
            Dim SNFrm As New FrmSelectionNavigator
            SNFrm.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("By Selection")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckVal 1 after LoadGlobalVariables ends the command silently; any other value is reset to
    ''' 0 before the form opens.
    ''' </summary>
    Public Shared Sub Mnu_WorkbookNavigator_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            Else
                CheckVal = 0
                Dim SNFrm As New WorkBookNavigator
                SNFrm.ShowDialog()
                eCAAT_UpdateMostUsedFunctions("By WorkBook")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Here CheckVal 1 gets a message asking for a valid sheet name, and at least one numeric field
    ''' in gCFNum is required.
    ''' </summary>
    Public Shared Sub Mnu_SelectSmallestHighest_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim SNFrm As New Frm_NavSmallestHighest
                SNFrm.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        ' Screen updating and alerts are restored after a normal run or a caught exception, but
        ' the Exit Sub for a missing numeric field leaves before reaching these lines.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

#End Region

#Region "Sheet View"

    ''' <summary>
    ''' Needs at least one field in gCFAllFields before the show/hide form opens.
    ''' </summary>
    Public Shared Sub Mnu_ShowHideColumns_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields available.", "eCAAT_TS", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Dim SNFrm As New Frm_ShowHideColumns
                SNFrm.ShowDialog()
                eCAAT_UpdateMostUsedFunctions("By Column(s)")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs in two phases: the backup is attempted first, and its failure does not stop the form
    ''' from opening in the second phase.
    ''' </summary>
    Public Shared Sub Mnu_HideUnhideSheets_Click_New()
        UndoFileLocation = Nothing
        Try
            Dim undofilepath As String = Nothing

            ' Backups go to a fixed UndoFiles folder under ProgramData with a subfolder named
            ' after the Windows user.
            undofilepath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"


            ' "Book.xlsx" splits at its last dot into "Book" and "xlsx".
            ' A name with no dot has no second element, so the Catch skips the backup.
            Dim undo_notate As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            ' The stamp makes the name unique per second, and hour, minute and second are not
            ' zero-padded, so 14:05:09 gives "Book_undo" + yyyyMMdd + "_14_5_9.xlsx".
            undo_notate(0) = undo_notate(0) & "_undo" & Date.Now.ToString("yyyyMMdd") & "_" & Date.Now.Hour & "_" & Date.Now.Minute & "_" & Date.Now.Second
            ' File.Delete does nothing when the file is absent, but a missing UndoFiles folder
            ' throws and the Catch skips the backup.
            File.Delete(undofilepath & "\" & undo_notate(0) & "." & undo_notate(1))

            ' UndoFileLocation is set before SaveCopyAs, so a failed save leaves a path to a file
            ' that does not exist, and Undo then reports nothing to undo.
            UndoFileLocation = (undofilepath & "\" & undo_notate(0) & "." & undo_notate(1)) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)

        Catch ex As Exception

        End Try
        Try

            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            Else
                CheckVal = 0
                ' Hiding and unhiding needs at least two sheets in AvailableSheets.
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("More than one sheets to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Dim SNFrm As New Frm_HideUnhideSheets
                SNFrm.ShowDialog()
                eCAAT_UpdateMostUsedFunctions("By Sheet(s)")
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Print"

    ''' <summary>
    ''' The backup name has no timestamp, so "Book.xlsx" always becomes "Book_undo.xlsx" and each
    ''' print command reuses the same file name.
    ''' </summary>
    Public Shared Sub Mnu_SetPrintArea_Click_New()
        UndoFileLocation = Nothing
        Try
            Dim undofilepath As String = Nothing

            undofilepath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"


            Dim undo_notate As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            undo_notate(0) = undo_notate(0) & "_undo"
            File.Delete(undofilepath & "\" & undo_notate(0) & "." & undo_notate(1))

            UndoFileLocation = (undofilepath & "\" & undo_notate(0) & "." & undo_notate(1)) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)

        Catch ex As Exception

        End Try
        Try

            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            Else
                CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("More than one sheets to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Dim SNFrm As New Frm_PrintSetup
                ' SheetOptions selects the mode of the shared print form: 0 set print area, 1
                ' clear print area, 2 remove page breaks, 3 print multiple sheets.
                SNFrm.SheetOptions = 0
                SNFrm.ShowDialog()
                eCAAT_UpdateMostUsedFunctions("Set Print Area")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_ClearPrintArea_Click_New()
        UndoFileLocation = Nothing
        Try
            Dim undofilepath As String = Nothing

            undofilepath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"


            Dim undo_notate As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            undo_notate(0) = undo_notate(0) & "_undo"
            File.Delete(undofilepath & "\" & undo_notate(0) & "." & undo_notate(1))
            UndoFileLocation = (undofilepath & "\" & undo_notate(0) & "." & undo_notate(1)) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)

        Catch ex As Exception

        End Try
        Try

            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            Else
                CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("More than one sheets to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Dim SNFrm As New Frm_PrintSetup
                SNFrm.SheetOptions = 1
                SNFrm.ShowDialog()
                eCAAT_UpdateMostUsedFunctions("Clear Print Area")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_RemovePageBreaks_Click_New()
        UndoFileLocation = Nothing
        Try
            Dim undofilepath As String = Nothing

            undofilepath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"


            Dim undo_notate As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            undo_notate(0) = undo_notate(0) & "_undo"
            File.Delete(undofilepath & "\" & undo_notate(0) & "." & undo_notate(1))
            UndoFileLocation = (undofilepath & "\" & undo_notate(0) & "." & undo_notate(1)) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)

        Catch ex As Exception
        End Try
        Try

            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            Else
                CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("More than one sheets to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Dim SNFrm As New Frm_PrintSetup
                SNFrm.SheetOptions = 2
                SNFrm.ShowDialog()
                eCAAT_UpdateMostUsedFunctions("Remove Page Breaks")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_PrintMultipleSheets_Click_New()
        UndoFileLocation = Nothing
        Try
            Dim undofilepath As String = Nothing

            undofilepath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"


            Dim undo_notate As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            undo_notate(0) = undo_notate(0) & "_undo"
            File.Delete(undofilepath & "\" & undo_notate(0) & "." & undo_notate(1))
            UndoFileLocation = (undofilepath & "\" & undo_notate(0) & "." & undo_notate(1)) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)

        Catch ex As Exception

        End Try
        Try

            LoadGlobalVariables()
            ' The CheckVal 1 branch is empty, so the form is skipped but the usage count at the
            ' end is still updated.
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("More than one sheets to perform this function.", "eCAAT_TS", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Dim SNFrm As New Frm_PrintSetup
                SNFrm.SheetOptions = 3
                SNFrm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Print Multiple Sheets")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the form for putting the workbook path and name into a header, footer or cell; no
    ''' global state is loaded first.
    ''' </summary>
    Public Shared Sub Mnu_InsertWBPathNameToHFC_Click_New()
        Try
            Dim FillRng As New Frm_WorkbookPath_HeaderFooterCell
            FillRng.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Insert Workbook Path & Name")
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Opens the auto-open workbooks form directly, with no backup or CheckVal check.
    ''' </summary>
    Public Shared Sub Mnu_AutoOpenWorkbooks_Click_New()
        Try
            Dim AutoOpen As New Frm_AutoOpenWorkbooks
            AutoOpen.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Auto Open")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves a timestamped copy beside the active workbook and leaves the open workbook itself
    ''' unchanged.
    ''' </summary>
    Public Shared Sub Mnu_SaveCopy_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Unlike the print commands, a single sheet is enough here.
                If AvailableSheets.Count < 1 Then
                    MessageBox.Show("No sheets available.", "eCAAT TS", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Dim filepath As String = Nothing
                filepath = Globals.ThisAddIn.Application.ActiveWorkbook.Path
                Dim FileNames As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                ' Day, month, year, hour, minute and second are appended straight after the base
                ' name without padding or separator, so "Book.xlsx" becomes "Book" +
                ' day_month_year_hour_minute_second + ".xlsx".
                FileNames(0) = FileNames(0) & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & "_" & Date.Now.Hour & "_" & Date.Now.Minute & "_" & Date.Now.Second
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs((filepath & "\" & FileNames(0) & "." & FileNames(1)) & "")

            End If
            eCAAT_UpdateMostUsedFunctions("Save Copy")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores the last backup only if it exists, UndoFileName equals the active workbook's name,
    ''' and the backup path lies inside the user's UndoFiles folder.
    ''' </summary>
    Public Shared Sub Mnu_Undo_Click_New()
        Dim undofilepath As String = Nothing
        Try
            If System.IO.File.Exists(UndoFileLocation) Then
                ' Because of Option Compare Text, "Book.xlsx" and "BOOK.XLSX" count as the same
                ' workbook here.
                If UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name Then
                    undofilepath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
                    If UndoFileLocation.Contains(undofilepath) Then
                    Else
                        MessageBox.Show("No functions performed for undo in the active workbook.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("No functions performed for undo in the active workbook.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If MessageBox.Show("Do you want to undo the Last function Performed.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Try
                        Dim path As String = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim NameWT As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                        ' The workbook is closed before its file is deleted, since Excel keeps an
                        ' open workbook's file in use.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                        System.IO.File.Delete(path)
                        ' The backup is renamed in place to the workbook's own name, so it stays
                        ' in the UndoFiles folder rather than returning to the original location.
                        My.Computer.FileSystem.RenameFile(UndoFileLocation, NameWT)
                        ' Removing "_undo" rebuilds the renamed path:
                        ' "...\UndoFiles\Book_undo.xlsx" becomes "...\UndoFiles\Book.xlsx", the
                        ' file that RenameFile just produced.
                        Globals.ThisAddIn.Application.Workbooks.Open(UndoFileLocation.Replace("_undo", ""))
                    Catch ex As Exception

                    End Try
                    ' Screen updating and alerts are turned back on even when the restore steps
                    ' fail, because that inner Try catches the error.
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                End If
                ' The usage count is updated whether the user answered Yes or No.
                eCAAT_UpdateMostUsedFunctions("Undo")
            Else
                MessageBox.Show("No functions performed for undo.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the panel customisation form with no workbook checks.
    ''' </summary>
    Public Shared Sub Mnu_PanelOptions_Click_New()
        Try
            Dim CustMenu As New Frm_PanelSettingOptions
            CustMenu.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Customize Menu")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckVal 1 shows the rename message instead of the form, but the usage count below is
    ''' updated in both branches.
    ''' </summary>
    Public Shared Sub Mnu_EC_FillFromAboveCells()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                Dim FillAbove As New Frm_FillfromAbove
                FillAbove.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Fill from Above")
        Catch ex As Exception

        End Try
    End Sub

End Class
