' Menu handlers for an Excel add-in that either open a modal form for a cell or workbook tool or
' work directly on the active workbook through Globals.ThisAddIn. Most form handlers follow one
' sequence: optionally set the shared GFName, call LoadGlobalVariables, leave when CheckVal is 1,
' reset CheckVal to 0, then ShowDialog. Some also call ExcelDisplayAndScreenupdationTrueStatus
' afterwards. Three handlers log usage through eCAAT_UpdateMostUsedFunctions. The PDF export and
' the two character-removal routines turn Excel's ScreenUpdating off while they run and back on
' when they finish, and most catch blocks here are empty.
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Runtime.InteropServices


Partial Public Class GlobalFunctions
    Public Shared Sub Mnu_InsertWBPathNameToHFC_Click()
        Try
            Dim Obj_Frm_WorkbookPath_HeaderFooterCell As New Frm_WorkbookPath_HeaderFooterCell
            Obj_Frm_WorkbookPath_HeaderFooterCell.ShowDialog()
            ' Runs only after the modal form has closed, however it was closed; if the form
            ' throws, the empty Catch takes over and nothing is logged.
            eCAAT_UpdateMostUsedFunctions("Insert Workbook Path & Name")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_AutoOpenWorkbooks_Click()
        Try
            Dim Obj_Frm_AutoOpenWorkbooks As New Frm_AutoOpenWorkbooks
            Obj_Frm_AutoOpenWorkbooks.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Auto Open Workbooks")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_PanelOptions_Click()
        Try
            Dim Obj_Frm_PanelSettingOptions As New Frm_PanelSettingOptions
            Obj_Frm_PanelSettingOptions.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Customize Menu")
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Exports each sheet of the active workbook to its own PDF in a folder the user picks. Screen
    ''' updating and alerts are restored on every path.
    ''' </summary>
    Public Shared Sub Mnu_WorkbookToPDF_Click()
        Try
            Dim response As DialogResult

            response = MessageBox.Show("Do you want to convert the workbook to Pdf Format?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If response = System.Windows.Forms.DialogResult.Yes Then

                ' With DisplayAlerts off, Excel prompts raised during the export loop don't stop
                ' it partway through the sheets.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False

                Dim folderP As String = Nothing
                Dim fd As FolderBrowserDialog = New FolderBrowserDialog()


                Dim parts As String()
                If fd.ShowDialog() = DialogResult.OK Then
                    folderP = fd.SelectedPath
                Else
                    EndProgressBar()
                    ' RESTORE APPLICATION PROPERTIES
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
                ' The trailing separator lets each file name be appended directly, so a chosen
                ' folder C:\Out yields paths such as C:\Out\Summary_5_3_... .pdf.
                folderP = folderP & "\"

                Dim i As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count

                For j As Integer = 1 To i
                    Dim SheetName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(j).Name.ToString
                    ' The workbook name is split on dots only to get an array; element 0 is then
                    ' overwritten with the PDF file name. Day and month are unpadded, so sheet
                    ' Summary on day 5 of month 3 gives "Summary_5_3_" plus the year and ".pdf". A
                    ' second export of the same sheet on the same day into the same folder reuses
                    ' that name.
                    parts = Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString().Split(New Char() {"."c})
                    parts(0) = SheetName & "_" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & ".pdf"
                    ' Hidden and very hidden sheets are skipped, because the export works on the
                    ' active sheet and the sheet has to be activated first.
                    If Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(j).Visible <> Excel.XlSheetVisibility.xlSheetVisible Then Continue For
                    ' Activation by name makes ActiveSheet on the next line refer to sheet j.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetName).Activate()
                    Globals.ThisAddIn.Application.ActiveSheet.ExportAsFixedFormat(Type:=Excel.XlFixedFormatType.xlTypePDF, Filename:=folderP & parts(0), Quality:=Excel.XlFixedFormatQuality.xlQualityStandard, IncludeDocProperties:=True, IgnorePrintAreas:=False, OpenAfterPublish:=False)
                Next
                MessageBox.Show("File expoted successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            End If

            ' Also reached when the user answers No, so the properties are set to True even though
            ' this handler never changed them on that path.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' ScreenUpdating is turned off before the prompt and the answer is read outside the Try. The
    ''' line after End Try sets ScreenUpdating back to True whether the answer is Yes or No and
    ''' whether or not an error occurred.
    ''' </summary>
    Public Shared Sub Mnu_RemoveNACharacter_Click()

        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim Response As DialogResult
        Response = MessageBox.Show("This Function remove's any Non-Alphabetic Characters for the selected cells. Undo Operations is not Possible", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        Try
            If Response.Equals(System.Windows.Forms.DialogResult.Yes) Then
                StartPrB()
                Dim iii, CNT, CNT1 As Integer
                Dim MyVals, MyVals1 As Object
                CNT = Globals.ThisAddIn.Application.Selection.Rows.Count
                CNT1 = Globals.ThisAddIn.Application.Selection.Columns.Count
                Dim N, N1 As Integer
                Dim COL As Long
                COL = Globals.ThisAddIn.Application.ActiveCell.Column
                ' 1048576 is the sheet's full row count, so a whole-column selection is cut to the
                ' used range's last row instead of walking every row.
                If CNT = 1048576 Then
                    ' Example: a used range that starts on row 3 and spans 10 rows gives CNT = 3 +
                    ' 10 - 1 = 12. A full-column selection starts on sheet row 1, so Cells(N, ...)
                    ' is sheet row N and the loop stops at the last used row.
                    CNT = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                End If
                ' When the active cell is on row 1, the first selected row is treated as a header
                ' and skipped. The test looks at the active cell's row, not the selection's top
                ' row.
                iii = Globals.ThisAddIn.Application.ActiveCell.Row
                For N = 1 To CNT
                    For N1 = 1 To CNT1
                        ' Trace with two columns: at N = 1 and N1 = 1, N becomes 2 and cell (2,1)
                        ' is processed. At N1 = 2, N is already 2, so the Else branch processes
                        ' (2,2). The outer Next then moves to N = 3, so row 2 is processed once.
                        ' With a one-row selection on row 1, N = 2 > CNT exits the inner loop and
                        ' nothing changes.
                        If N = 1 And iii = 1 Then
                            N = N + 1
                            If N > CNT Then Exit For
                            MyVals = Globals.ThisAddIn.Application.Selection.Cells(N, N1)
                            ' A cell whose value cannot be processed or written is left as it was,
                            ' and the loop moves on to the next cell.
                            Try
                                Globals.ThisAddIn.Application.Selection.Cells(N, N1).value = REMOVEALPHA(Globals.ThisAddIn.Application.Selection.Cells(N, N1).value)
                            Catch ex As Exception
                            End Try
                            MyVals = Nothing
                        Else
                            MyVals1 = Globals.ThisAddIn.Application.Selection.Cells(N, N1)
                            Try
                                Globals.ThisAddIn.Application.Selection.Cells(N, N1).value = REMOVEALPHA(Globals.ThisAddIn.Application.Selection.Cells(N, N1).value)
                            Catch ex As Exception
                            End Try
                            MyVals1 = Nothing
                        End If
                    Next
                Next
                ' Ends the progress display started by StartPrB; the Catch below calls it too, so
                ' the display is closed on both paths.
                EndPrb()
            End If
        Catch ex As Exception
            EndPrb()
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Uses the same structure as the non-alphabetic routine but calls REMOVENUMERIC. It applies
    ''' the same full-column cap, skips the row-1 header the same way, leaves failing cells
    ''' unchanged and restores ScreenUpdating after End Try.
    ''' </summary>
    Public Shared Sub Mnu_RemoveNNCharacter_Click()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim Response As DialogResult
        Response = MessageBox.Show("This Function remove's any Non-Numeric Characters for the selected cells. Undo Operations is not Possible", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        Try
            If Response.Equals(System.Windows.Forms.DialogResult.Yes) Then
                StartPrB()
                Dim iii, CNT, CNT1 As Integer
                Dim MyVals, MyVals1 As Object
                CNT = Globals.ThisAddIn.Application.Selection.Rows.Count
                CNT1 = Globals.ThisAddIn.Application.Selection.Columns.Count
                Dim N, N1 As Integer
                Dim COL As Long
                COL = Globals.ThisAddIn.Application.ActiveCell.Column
                If CNT = 1048576 Then
                    CNT = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                End If
                iii = Globals.ThisAddIn.Application.ActiveCell.Row
                For N = 1 To CNT
                    For N1 = 1 To CNT1
                        ' Follows the same row-1 header skip traced in the non-alphabetic routine,
                        ' including the early Exit For when the selection is a single row.
                        If N = 1 And iii = 1 Then
                            N = N + 1
                            If N > CNT Then Exit For
                            MyVals = Globals.ThisAddIn.Application.Selection.Cells(N, N1)
                            Try
                                Globals.ThisAddIn.Application.Selection.Cells(N, N1).value = REMOVENUMERIC(Globals.ThisAddIn.Application.Selection.Cells(N, N1).value)
                            Catch ex As Exception
                            End Try
                            MyVals = Nothing
                        Else
                            MyVals1 = Globals.ThisAddIn.Application.Selection.Cells(N, N1)
                            Try
                                Globals.ThisAddIn.Application.Selection.Cells(N, N1).value = REMOVENUMERIC(Globals.ThisAddIn.Application.Selection.Cells(N, N1).value)
                            Catch ex As Exception
                            End Try
                            MyVals1 = Nothing
                        End If
                    Next
                Next
                EndPrb()
            End If
        Catch ex As Exception
            EndPrb()
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' GFName is not set here, so it keeps whatever value an earlier handler left.
    ''' </summary>
    Public Shared Sub RemoveBrokenLinks()
        Try
            LoadGlobalVariables()
            ' A CheckVal of 1 after LoadGlobalVariables ends the handler before any form opens.
            ' Because Exit Sub leaves from inside the Try, the status-restoring call after End Try
            ' is skipped on this path.
            If CheckVal = 1 Then Exit Sub
            CheckVal = 0

            Dim Obj_Frm_RemovePhantomLink As New Frm_RemovePhantomLink
            Obj_Frm_RemovePhantomLink.ShowDialog()
        Catch ex As Exception
        End Try
        ' Runs after the form closes or after a caught exception, but not after the CheckVal exit
        ' above.
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

    Public Shared Sub MergeUnMergeCells()
        ' GFName is a shared field assigned before LoadGlobalVariables runs, and it stays set even
        ' when the handler exits early on CheckVal.
        GFName = "MergeUnmergeCells"
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Sub
            CheckVal = 0

            Dim Obj_Frm_MergeUnMergeCells As New Frm_MergeUnMergeCells
            Obj_Frm_MergeUnMergeCells.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same CheckVal check as the other form handlers but calls nothing after the form
    ''' closes.
    ''' </summary>
    Public Shared Sub ReplaceZeroOrNA()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Sub
            CheckVal = 0

            Dim Obj_Frm_ReplaceZeroWithblanks As New Frm_ReplaceZeroWithBlanks
            Obj_Frm_ReplaceZeroWithblanks.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub CopyExactFormula()
        GFName = "Exact Formula"
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Sub
            CheckVal = 0

            Dim Obj_Frm_ExactFormula As New Frm_ExactFormula
            Obj_Frm_ExactFormula.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Sets GFName, opens the form and then restores Excel's status as RemoveBrokenLinks does; that
    ''' restoring call is skipped on the CheckVal exit.
    ''' </summary>
    Public Shared Sub ConvertNumberToWord()
        GFName = "NumberToWords"
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Sub
            CheckVal = 0

            Dim Obj_Frm_NumerToWords As New Frm_NumerToWords
            Obj_Frm_NumerToWords.ShowDialog()
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

    Public Shared Sub ConvertFormula()
        GFName = "Formula2TextAndText2Formula"
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Sub
            CheckVal = 0

            Dim Obj_Frm_Formula2Text_Text2Formula As New Frm_Formula2Text_Text2Formula
            Obj_Frm_Formula2Text_Text2Formula.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' GFName is not set here either, so it keeps the last value any handler wrote.
    ''' </summary>
    Public Shared Sub RoundOffFormat()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Sub
            CheckVal = 0

            Dim Obj_Frm_RoundOff As New Frm_RoundOff
            Obj_Frm_RoundOff.ShowDialog()
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

    ''' <summary>
    ''' Uses the same sequence as ConvertNumberToWord, with GFName set to "Add Text".
    ''' </summary>
    Public Shared Sub Format_AddText()
        GFName = "Add Text"
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Sub
            CheckVal = 0

            Dim Obj_Frm_AddText As New Frm_AddText
            Obj_Frm_AddText.ShowDialog()
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

    ''' <summary>
    ''' Sets GFName and opens the form; no status restoring follows, unlike the Add Text and
    ''' rounding handlers.
    ''' </summary>
    Public Shared Sub ChangeSignValues()
        GFName = "ChangeSign"
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then Exit Sub
            CheckVal = 0

            Dim Obj_Frm_ChangeSignOfValues As New Frm_ChangeSignOfValues
            Obj_Frm_ChangeSignOfValues.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

End Class
