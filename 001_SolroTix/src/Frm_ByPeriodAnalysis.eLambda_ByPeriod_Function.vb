' Builds a period analysis in each chosen workbook and worksheet. For every existing worksheet it
' appends the data blocks of the sheets named in Ary_SheetName to the right of Org_SheetName, then
' deletes those sheets. It then runs one of Cond2 to Cond5, chosen by how many periods are in
' Ary_AddPeriod, and formats the columns. Each workbook is saved after its worksheets are done.
' The routine depends on form fields set elsewhere (Org_SheetName, Ary_SheetName, Ary_AddPeriod,
' the eLambda name lists) and writes HeaderName, s and tabname for the Cond routines to share.
Option Explicit On

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports WINCER_PF

Partial Public Class Frm_ByPeriodAnalysis
    Inherits System.Windows.Forms.Form

#Region "ByPeriod Amount Analysis"

    Private Sub eLambda_ByPeriod_Function()
        ' This throws if no field is selected in the combo, because SelectedItem is Nothing then.
        HeaderName = CboAgNumFlds.SelectedItem.ToString

        ' An empty period list stops before any sheet is touched. Only counts 2 to 5 reach a Cond
        ' routine later, so a count of 1 or above 5 still copies, deletes and formats but adds no
        ' analysis.
        If Ary_AddPeriod.Count = 0 Then
            MessageBox.Show("Please add same period value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        '******On Error to avoid Screen Blinking
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' Alerts and screen updating stay off until the end of the routine or the error path at
        ' Cond; both places switch them back on.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        '******

        STartProgressBar()

        ' Workbooks are reached through their window captions; a name with no open window is
        ' skipped by the Catch.
        For d As Integer = 0 To eLambda_WorkbookNames.Count - 1
            Dim WBName As String = eLambda_WorkbookNames.Item(d).ToString
            Try
                ' A failed activation skips this workbook.
                Globals.ThisAddIn.Application.Windows(WBName).Activate()
            Catch ex As Exception
                Continue For
            End Try

            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

            '**********CHECK WHETHER THE WORKSHEET WHICH IS SELECED IS EXISTS OR NOT
            Dim u As ArrayList = New ArrayList
            ' Sheet names of the active workbook are gathered once per workbook. An error partway
            ' through leaves the list short, so later worksheets are treated as missing.
            Try
                For Each WS As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    u.Add(WS.Name)
                Next
            Catch ex As Exception
            End Try
            '**********CHECK WHETHER THE WORKSHEET WHICH IS SELECED IS EXISTS OR NOT


            'WorksheetNames
            For l As Integer = 0 To eLambda_WorksheetNames.Count - 1
                Dim WrkName As String = eLambda_WorksheetNames.Item(l).ToString
                '**********CHECK WHETHER THE WORKSHEET WHICH IS SELECED IS EXISTS OR NOT
                If u.Contains(WrkName) Then

                Else
                    ' This jumps to the label on the worksheet loop's Next, skipping all work for
                    ' that name.
                    GoTo Line
                End If
                '**********CHECK WHETHER THE WORKSHEET WHICH IS SELECED IS EXISTS OR NOT
                processThread.Show("Loading """ & WrkName & """ Results...Please Wait")

                tabname = WrkName & "$"

                Globals.ThisAddIn.Application.Sheets(Org_SheetName).Select()
                Globals.ThisAddIn.Application.Range("A1").Select()

                ' Each helper sheet is pasted in turn at row 1, one column past the summary
                ' sheet's used range. For example, a used range six columns wide gives endRow 7,
                ' so the paste lands in G1 and the next helper goes after it.
                For j As Integer = 0 To Ary_SheetName.Count - 1

                    Dim Grp As String = Nothing
                    Grp = Ary_SheetName.Item(j).ToString()

                    '**************APPEND FILTER COLUMN FROM SPECIFIC SHEET TO SUMMARY SHEET*************

                    Globals.ThisAddIn.Application.Sheets(Grp).Select()
                    Globals.ThisAddIn.Application.Range("A1").Select()

                    Globals.ThisAddIn.Application.range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
                    ' The block's width stops at the first blank header in row 1. Its height stops
                    ' at the first blank in column A, the active cell.
                    Globals.ThisAddIn.Application.range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                    Globals.ThisAddIn.Application.Selection.Copy()

                    Globals.ThisAddIn.Application.Sheets(Org_SheetName).Select()
                    Dim endRow As Integer = 0
                    endRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count()
                    endRow = endRow + 1
                    Globals.ThisAddIn.Application.Cells(1, endRow).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()

                    Globals.ThisAddIn.Application.Range("A1").Select()

                    '**************APPEND FILTER COLUMN FROM SPECIFIC SHEET TO SUMMARY SHEET*************


                Next

                '*********DELETE SHEET AFTER END OF PROCESS******************
                Globals.ThisAddIn.Application.DisplayAlerts = False

                ' Deletion waits until every helper has been copied, because later copies still
                ' read from the earlier sheets. Alerts are off so Excel does not ask to confirm
                ' each delete.
                For j As Integer = 0 To Ary_SheetName.Count - 1
                    Dim Grp As String = Nothing
                    Grp = Ary_SheetName.Item(j).ToString()

                    '****deleting sheet
                    Globals.ThisAddIn.Application.Sheets(Grp).Select()
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                    Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()
                    '*****deleting sheet
                Next
                '*********DELETE SHEET AFTER END OF PROCESS******************
                Globals.ThisAddIn.Application.Sheets(Org_SheetName).Select()
                Globals.ThisAddIn.Application.Range("A1").Select()

                Try
                    ' A failure in any Cond routine restores the alert and screen settings and
                    ' leaves the whole routine. Remaining worksheets and workbooks are then not
                    ' processed or saved.
                    If Ary_AddPeriod.Count = 5 Then
                        Cond5()
                    ElseIf Ary_AddPeriod.Count = 4 Then
                        Cond4()
                    ElseIf Ary_AddPeriod.Count = 3 Then
                        Cond3()
                    ElseIf Ary_AddPeriod.Count = 2 Then
                        Cond2()
                    End If
                Catch ex As Exception
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try

                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                Dim val As String = Nothing
                ' Only columns 50 down to 1 are scanned. A header containing "Period_Analysis" is
                ' left-aligned; any other header is right-aligned and gets the Comma style unless
                ' it contains "Cnt". A blank header makes val Nothing, so Contains throws and that
                ' column is left unformatted.
                Dim Cnt As Integer = 50

                Do
                    val = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Cnt).Value
                    Try
                        If val.Contains("Period_Analysis") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Cnt).Select()
                            Dim Hdr As Object = Globals.ThisAddIn.Application.Selection.Address

                            Hdr = GlobalVariable1.REMOVEALPHA(Hdr)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Hdr & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignLeft

                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Cnt).Select()

                            Dim ColumnName As Object = Globals.ThisAddIn.Application.Selection.Address

                            ColumnName = GlobalVariable1.REMOVEALPHA(ColumnName)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColumnName & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight

                            If val.Contains("Cnt") Then
                            Else
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If
                        End If

                    Catch ex As Exception
                    End Try
                    Cnt += -1
                Loop While Cnt >= 1

                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                ' Row 1 is centred after the column alignment, so the headers override the left
                ' and right settings given to their columns.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter

                EmpCol()

                EmpRow()

                Globals.ThisAddIn.Application.Range("A1").Select()
' The label sits on the worksheet loop's Next, so a skipped worksheet moves straight to the next
' name.
Line:       Next
            EndProgressBar()
            ' The save happens once per workbook, after all of its worksheets.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Next

        ' Closing the form does not stop this method; the statements below still run and restore
        ' Excel's display settings.
        Call Me.Close()
        '********END OF PROCEDURE
        EndProgressBar()
        '******Finally Manline should display as ON
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        '******Finally Manline should display as ON
    End Sub

#End Region

End Class
