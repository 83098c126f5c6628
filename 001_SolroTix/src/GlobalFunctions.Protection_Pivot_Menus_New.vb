' Menu handlers for an Excel add-in that work on the active sheet or workbook. They define and
' list workbook names, set or clear a scroll limit, lock or unlock formula cells, protect sheets
' and workbooks, and open the chart and pivot-table features. Most handlers first clear
' GlobalVariable1.UndoFileLocation, then drive Excel through Globals.ThisAddIn.Application. After
' the work succeeds they log a usage label through eCAAT_UpdateMostUsedFunctions. The two
' formula-locking handlers run the progress bar, pairing StartPrB with EndPrb on their exit paths,
' and the chart and pivot handlers call LoadGlobalVariables before reading the field lists.
Option Compare Text

Imports Microsoft.Office
Imports Microsoft.Office.Tools.Ribbon
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Forms
Imports Microsoft.Office.Tools
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Runtime.InteropServices.Expando
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Collections
Imports System.DateTime
Imports System.Object

Imports Microsoft.Win32.TaskScheduler

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports generic = System.Collections.Generic
Imports System.Threading.Thread
Imports System.Convert
Imports System.Math
Imports Microsoft.Office.Interop.Excel
Imports System.Linq
Imports Newtonsoft.Json
Imports System.Net.Http


Partial Public Class GlobalFunctions


        ''' <summary>
        ''' Yes defines a name for the current selection. No lists the workbook's existing names in
        ''' a picker dialog. Cancel matches neither branch, so nothing happens.
        ''' </summary>
        Public Shared Sub Mnu_CreateCustomFunctionsUsingName_Click_New()

            Dim My_Name As String
            Dim Sel_dialog As DialogResult
            GlobalVariable1.UndoFileLocation = Nothing


            Try


                Sel_dialog = MessageBox.Show("Click Yes to Create Names and No to Insert or Delete Name.", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

                If (Sel_dialog.Equals(DialogResult.Yes)) Then

                    My_Name = InputBox("Define Name")
                    ' InputBox returns an empty string when the user cancels or enters nothing,
                    ' and VB treats an empty string as equal to Nothing, so both cases stop here.
                    If My_Name = Nothing Then
                        MessageBox.Show("Provide a name for the selected cell", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    ' The range from Selection to its zero offset is the selection itself. An
                    ' invalid or duplicate-conflicting name throws and is reported by the Catch.
                    Globals.ThisAddIn.Application.Names.Add(My_Name, Globals.ThisAddIn.Application.ActiveSheet.range(
                            Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.Offset(0, 0)))
                ElseIf (Sel_dialog.Equals(DialogResult.No)) Then
                    ' The Names collection is 1-based and workbook-wide, so names scoped to any
                    ' sheet are listed, not just those of the active sheet.
                    Dim List As New ArrayList
                    Dim name_dlg As New Frm_SelectCustomNames
                    Dim name_count As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Names.Count
                    Dim Index_Name As Integer
                    For Index_Name = 1 To name_count
                        List.Add(Globals.ThisAddIn.Application.ActiveWorkbook.Names.Item(Index_Name).Name)
                    Next
                    For index As Integer = 0 To List.Count - 1
                        name_dlg.lst_CustomName.Items.Add(List.Item(index))
                    Next

                    If name_dlg.lst_CustomName.Items.Count < 1 Then
                        MessageBox.Show("No Custom Names is available in the active sheet", GlobalVariable1.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    ' Usage is logged once the dialog closes, whatever the user did in it. The Yes
                    ' branch logs no usage.
                    name_dlg.ShowDialog()

                    GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Name - Create Custom Functions")

                End If


            Catch ex As Exception
                ' Any COM error, such as a rejected name, is shown with Excel's own message text.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End Sub

        ''' <summary>
        ''' Shows the scroll-limit form modally. Any exception is swallowed, which also skips the
        ''' usage log.
        ''' </summary>
        Public Shared Sub Mnu_ApplyRangeOfScrolling_Click_New()

            GlobalVariable1.UndoFileLocation = Nothing
            Try
                Dim LimitScroll As Frm_LimitScrolling = New Frm_LimitScrolling
                LimitScroll.ShowDialog()
                GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Scroll - Apply Limit")

            Catch ex As Exception

            End Try
        End Sub
        Public Shared Sub Mnu_RemoveRangeOfScrolling_Click_New()

            GlobalVariable1.UndoFileLocation = Nothing
            Try

                ' Besides clearing the scroll area, this unhides every column and row of the
                ' active sheet, including any that were hidden for other reasons. Failures are
                ' ignored silently.
                Globals.ThisAddIn.Application.ActiveSheet.scrollarea = ""
                Globals.ThisAddIn.Application.ActiveSheet.columns().hidden = False
                Globals.ThisAddIn.Application.ActiveSheet.rows().hidden = False
                GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Scroll - Remove Limit")
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Unprotects the sheet, unlocks every cell, locks each formula cell, and then protects the
        ''' sheet again. A cell counts as a formula cell when its Formula text contains "=".
        ''' </summary>
        Public Shared Sub Mnu_ProtectCellContainingFormulas_Click_New()

            GlobalVariable1.UndoFileLocation = Nothing
            GlobalVariable1.StartPrB()
            Dim temp As Integer = 0
            Dim numcols As Integer
            Dim numrows As Integer

            Try
                ' The counts and the range are read before the loops run, so they stay fixed while
                ' the selection changes.
                numrows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                numcols = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim usedRng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                ' Locked can only be changed on an unprotected sheet. If this fails, the outer
                ' Catch shows the error message.
                Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.unprotect()

                ' Every cell is unlocked first, so that after protection only the cells locked
                ' below stay read-only. Without this step, cells that were already locked would
                ' stay locked too.
                Globals.ThisAddIn.Application.ActiveSheet.cells().select()
                Globals.ThisAddIn.Application.Selection.Locked = False

                Try

                    ' Column pass: if row 2 of the active sheet holds a formula in column i+1, the
                    ' whole column is locked, including its header and any constants in it.
                    For i As Integer = 0 To numcols - 1

                        If Globals.ThisAddIn.Application.Cells(2, i + 1).formula.contains("=") Then
                            Globals.ThisAddIn.Application.ActiveSheet.columns(i + 1).select()
                            Globals.ThisAddIn.Application.Selection.Locked = True
                            temp = 1
                        End If
                    Next
                    ' Indexes count from the top-left cell of UsedRange, so every used cell is
                    ' checked.
                    For row As Integer = 0 To numrows - 1
                        For column As Integer = 0 To numcols - 1
                            If usedRng.Cells(row + 1, column + 1).formula.contains("=") Then
                                usedRng.Cells(row + 1, column + 1).select()
                                Globals.ThisAddIn.Application.Selection.Locked = True
                                temp = 1
                            End If
                        Next
                    Next
                    ' temp becomes 1 only when at least one formula was found, so the sheet is
                    ' re-protected only in that case. Otherwise the user is told and the sheet is
                    ' left unprotected.
                    If temp = 1 Then

                        Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.protect()
                        GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Secure - Protect Cell(s) Containing Formula")
                    ElseIf temp = 0 Then
                        GlobalVariable1.EndPrb()
                        MessageBox.Show("Selected sheet does not contain any formula cells", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Catch ex As Exception
                    ' Any failure inside the loops gets this fixed message, not ex.Message.
                    GlobalVariable1.EndPrb()
                    MessageBox.Show("The selected sheet is already protected, unprotect the sheet and perform this operation", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            Catch ex As Exception
                GlobalVariable1.EndPrb()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            GlobalVariable1.EndPrb()
        End Sub
        ''' <summary>
        ''' Mirrors the protect handler: it unprotects the sheet and sets Locked to False on formula
        ''' columns and formula cells. It never calls protect afterwards, so the sheet ends
        ''' unprotected.
        ''' </summary>
        Public Shared Sub Mnu_UnProtectCellsContainingFormulas_Click_New()

            GlobalVariable1.UndoFileLocation = Nothing
            GlobalVariable1.StartPrB()
            Dim temp As Integer = 0
            Dim numcols As Integer

            Dim numrows As Integer

            Try
                numcols = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                numrows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim usedRng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

                ' All cells are selected before unprotecting, so the user's selection is lost even
                ' if unprotect fails.
                Globals.ThisAddIn.Application.ActiveSheet.cells().select()
                Globals.ThisAddIn.Application.ActiveSheet.unprotect()

                Try

                    ' Same row-2 test as the protect handler: a formula in row 2 unlocks that
                    ' entire column.
                    For i As Integer = 0 To numcols - 1
                        If Globals.ThisAddIn.Application.Cells(2, i + 1).formula.contains("=") Then

                            Globals.ThisAddIn.Application.ActiveSheet.columns(i + 1).select()
                            Globals.ThisAddIn.Application.Selection.Locked = False

                        End If
                    Next

                    ' Indexes count from the top-left cell of UsedRange, as in the protect method,
                    ' so every used cell is checked.
                    For row As Integer = 0 To numrows - 1

                        For column As Integer = 0 To numcols - 1

                            If usedRng.Cells(row + 1, column + 1).formula.contains("=") Then
                                usedRng.Cells(row + 1, column + 1).select()
                                Globals.ThisAddIn.Application.Selection.Locked = False
                                temp = 1
                            End If
                        Next
                    Next
                    ' Usage is logged whether or not any formula cell was found.
                    Globals.ThisAddIn.Application.ActiveSheet.unprotect()
                    GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Secure - Unprotect Cell(s) Containing Formula")

                Catch ex As Exception
                    GlobalVariable1.EndPrb()

                    MessageBox.Show("The selected sheet is already protected, unprotect the sheet and perform this operation", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            Catch ex As Exception
                GlobalVariable1.EndPrb()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            GlobalVariable1.EndPrb()
        End Sub
        ''' <summary>
        ''' Opens the same form as the unprotect handler. The only difference between the two calls
        ''' is the value put into GlobalVariable1.ProtectOptions first: 0 here, 1 there.
        ''' </summary>
        Public Shared Sub Mnu_PreventUsersByPerformingCertainActions_Click_New()

            GlobalVariable1.UndoFileLocation = Nothing

            Dim Prevent_User_Action As Frm_ProtectUserPerformingActions = New Frm_ProtectUserPerformingActions
            GlobalVariable1.ProtectOptions = 0
            ' There is no Try here, so an exception from the form reaches the caller.
            Prevent_User_Action.ShowDialog()

            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Secure - Protect User Action")

        End Sub

        Public Shared Sub Mnu_UnProtectSheet_Click_1_New()
            GlobalVariable1.UndoFileLocation = Nothing
            Dim Prevent_User_Action As Frm_ProtectUserPerformingActions = New Frm_ProtectUserPerformingActions
            ' ProtectOptions must be set before ShowDialog, because the form is opened right
            ' after.
            GlobalVariable1.ProtectOptions = 1
            Prevent_User_Action.ShowDialog()
            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Secure - Unprotect User Action")
        End Sub
        Public Shared Sub Mnu_ProtectWorkbook_Click_New()

            GlobalVariable1.UndoFileLocation = Nothing
            ' Applies to the active workbook. There is no Try, so an error raised by Excel
            ' propagates, and the usage line is then skipped.
            Globals.ThisAddIn.Application.ActiveWorkbook.Protect("")
            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Secure - Protect Workbook")
        End Sub
        Public Shared Sub Mnu_UnProtectWorkbook_Click_New()

            GlobalVariable1.UndoFileLocation = Nothing
            ' Same shape as the protect handler, again without error handling.
            Globals.ThisAddIn.Application.ActiveWorkbook.Unprotect("")

            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Secure - Unprotect Workbook")

        End Sub

        ''' <summary>
        ''' Reloads the global field lists, then opens the Charts dialog only when at least one
        ''' character field and one numeric field exist.
        ''' </summary>
        Public Shared Sub Mnu_Charts_Click()

            Try



            GlobalVariable1.LoadGlobalVariables()
            ' When CheckVal is 1, the dialog is skipped but usage is still logged. Any other value
            ' is reset to 0 before the checks.
            If GlobalVariable1.CheckVal <> 1 Then
                GlobalVariable1.CheckVal = 0
                If GlobalVariable1.gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Exit Sub inside the Try returns before the usage log.
                    Exit Sub
                End If
                If GlobalVariable1.gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim chart As New Charts
                chart.ShowDialog()
                ' The modal form is disposed explicitly, because ShowDialog does not dispose it on
                ' close.
                chart.Dispose()
            End If
            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Charts")
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Adds a sheet after the active one and builds a pivot table there from the source sheet's
        ''' UsedRange. The first chosen field goes to rows and the second to values. On any failure
        ''' the added sheet is deleted.
        ''' </summary>
        Public Shared Sub Mnu_Pivot_Table_Click()
            Dim NewSheet As Object = Nothing
            Try


                Dim My_PivotTable As Excel.PivotTable
                Dim My_PivotCaches As Excel.PivotCaches
                Dim My_PivotCache As Excel.PivotCache
                Dim SourceRange As Excel.Range

                Dim ActiveSheetName As String
                Dim SourceData As String
                Dim PivotSheet As String
                Dim TableName As String

                Dim rowField As String = Nothing
                Dim dataField As String = Nothing

                GlobalVariable1.LoadGlobalVariables()
            ' The ordered list is used only when it covers all fields. Either list needs at least
            ' two entries, or the index throws into the outer Catch.
            If GlobalVariable1.gCFAllFields.Count = GlobalVariable1.gCFOrderFields.Count Then
                rowField = GlobalVariable1.gCFOrderFields(0).ToString
                dataField = GlobalVariable1.gCFOrderFields(1).ToString
            Else
                rowField = GlobalVariable1.gCFAllFields(0).ToString
                dataField = GlobalVariable1.gCFAllFields(1).ToString
            End If

            ' For a source sheet "Sales", the target sheet is "Pivot_Sales" and the table is
            ' "Sales_PivotTable".
            ActiveSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            PivotSheet = "Pivot_" & ActiveSheetName
            TableName = ActiveSheetName & "_PivotTable"

                ' Alerts are turned off while the sheet is added and renamed. If anything fails
                ' before they are turned back on, the Catch restores them.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Sheets.Add with only the After argument inserts right after the source sheet and
                ' makes the new sheet active. That is why the renames below use ActiveSheet.
                NewSheet = Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(ActiveSheetName))

                Try
                PivotSheet = PivotSheet
                Globals.ThisAddIn.Application.ActiveSheet.Name = PivotSheet
            Catch ex As Exception
                ' If the first name is rejected, for example because it already exists or is too
                ' long, the current second is appended. At second 42 this gives "Pivot_Sales_42".
                ' A second failure goes to the outer Catch.
                PivotSheet = PivotSheet & "_" & DateTime.Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = PivotSheet
            End Try
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.Sheets(ActiveSheetName).Activate()

            ' The source sheet must be active here, because ActiveSheet is read for the range.
            ' Then the pivot sheet is reactivated so that Cells(1, 1) below is on the new sheet.
            SourceRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Globals.ThisAddIn.Application.Sheets(PivotSheet).Activate()

            My_PivotCaches = Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches
                ' An xlDatabase cache treats the UsedRange as a table with headers in its first
                ' row. rowField and dataField must match those header names, or PivotFields
                ' throws.
                My_PivotCache = My_PivotCaches.Create(Excel.XlPivotTableSourceType.xlDatabase, SourceRange)

                ' The table is anchored at A1 of the new sheet and named TableName, so the With
                ' blocks can look it up by name.
                My_PivotTable = My_PivotCache.CreatePivotTable(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName)

                ' Position 1 makes this field the first row field.
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(TableName).PivotFields(rowField)
                    .Orientation = Excel.XlPivotFieldOrientation.xlRowField
                    .Position = 1
                End With

                ' Setting Orientation to xlDataField adds the field to the value area.
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(TableName).PivotFields(dataField)
                    .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                    .Position = 1
                End With
            Catch ex As Exception
                ' Alerts are suppressed so Delete does not ask for confirmation. NewSheet stays
                ' Nothing if the failure came before the sheet was added.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                If NewSheet IsNot Nothing Then NewSheet.Delete()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

    End Sub

End Class
