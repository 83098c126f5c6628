' Splits a user-entered range into adjacent column pairs on a copy of the active worksheet. For
' each pair it passes the row-1 headers to Combine_Multiple_Column through the debitCol1 and
' creditCol1 fields, then deletes the selected source columns, autofits and saves the workbook.
' Multiple_Col2Combine drives the whole pass and uses REMOVEALPHA to turn the range text into a
' column-only address. Two helpers remove empty or header-only columns from the active sheet, and
' the remaining handlers tie the check boxes, the tip dialog and the range box to the form.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_GRD
Imports Microsoft.Office.Core
Imports System.Data.SqlClient
Imports System.Math
Imports System.Windows.Forms.Ribbon35
Imports ExpandableGridView
Imports WINCER_Tab.CustomTabControl
Imports System.Windows.Forms.DataVisualization
Imports Wincer_HtmlTextEditor
Imports System.Management
Imports System.IO.Path
Imports WinForms = System.Windows.Forms
Imports Microsoft.Office.Interop.Excel.Sheets
Imports Microsoft.Office.Interop.Excel.Application
Imports Microsoft.Office.Tools.Excel.Extensions
Imports Microsoft.Office.Tools.Excel
Imports System.Runtime
Imports Microsoft.Office.Tools

Partial Public Class Frm_Sparklines

    Inherits System.Windows.Forms.Form

#Region "Select Cell Address Range"
    Private Sub Multiple_Col2Combine()

        Dim deletedSheetName As String = Nothing
        Dim OriginalSheet As String = CType(Globals.ThisAddIn.Application.ActiveSheet.Name, String)
        ' Copying places the duplicate right after the original and makes it the active sheet, so
        ' every later ActiveSheet call in this method works on the copy.
        Globals.ThisAddIn.Application.Sheets(OriginalSheet).Copy(After:=Globals.ThisAddIn.Application.Sheets(OriginalSheet))
        ' Renaming fails if the name is already taken or exceeds Excel's 31-character sheet-name
        ' limit, so the fallback name is tried next; if that also fails, the copy keeps the name
        ' Excel gave it.
        Try
            deletedSheetName = "Ext_" & OriginalSheet
            Globals.ThisAddIn.Application.ActiveSheet.Name = deletedSheetName
        Catch ex As Exception
            Try
                deletedSheetName = "ExtractedSheet"
                Globals.ThisAddIn.Application.ActiveSheet.Name = deletedSheetName
            Catch ex2 As Exception
                deletedSheetName = CType(Globals.ThisAddIn.Application.ActiveSheet.Name, String)
            End Try
        End Try

        Dim StartSecondRange As String = ""
        StartSecondRange = txt_selectRange.Text
        Dim oRng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(StartSecondRange)
        Dim ColCnt As Integer
        ColCnt = oRng.Columns.Count
        Dim start As Integer = 0
        Dim data As Integer

        ' An odd count cannot be split into pairs, so the copy is deleted without Excel's
        ' confirmation prompt and the original sheet is reactivated. For B1:E10, four columns give
        ' a remainder of 0 and TotColCnt 2.
        data = ColCnt Mod 2
        TotColCnt = ColCnt / 2
        If data = 0 Then

        Else
            MessageBox.Show("Selected range columns are not even number.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Dim prevAlerts As Boolean = Globals.ThisAddIn.Application.DisplayAlerts
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveSheet.Delete()
            Globals.ThisAddIn.Application.DisplayAlerts = prevAlerts
            Globals.ThisAddIn.Application.Sheets(OriginalSheet).Activate()
            Exit Sub
        End If

        Dim startCol1 As String = Nothing
        Dim startCol2 As String = Nothing
        Try
            ' REMOVEALPHA keeps only letters, colons and spaces, so "$B$1:$E$10" becomes "B:E",
            ' the whole-column address that is deleted after the loop.
            StartSecondRange = REMOVEALPHA(StartSecondRange)
            Dim startFirstCol() As String
            startFirstCol = StartSecondRange.Split(":")
            startCol1 = startFirstCol(0)
            startCol2 = startCol1
        Catch ex As Exception

        End Try

        For i = 1 To TotColCnt

            ' Columns are stepped by column number from the first selected column: each pair
            ' starts just after the previous credit column, so B,C is followed by D,E.
            Dim colNo As Integer = oRng.Column + (i - 1) * 2
            ' Row 1 is read as the header row, and the two values are stored in fields before each
            ' call, which is how Combine_Multiple_Column receives the current pair.
            debitCol1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, colNo).Value
            creditCol1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, colNo + 1).Value

            Combine_Multiple_Column()
        Next

        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' DisplayAlerts is still off here, so the column deletion and the save run without
        ' prompts; the columns removed are those named in the stripped range text, for example
        ' B:E.
        Globals.ThisAddIn.Application.Columns(StartSecondRange & "").Delete
        Globals.ThisAddIn.Application.Range("A1").Select()

        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit

        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
    ''' <summary>
    ''' Despite its name, this returns only the characters found in the letter, colon and space set,
    ''' matched case-insensitively but kept in their original case, so digits and symbols are
    ''' dropped. Empty input returns Nothing.
    ''' </summary>
    Public Shared Function REMOVEALPHA(ByVal text As String) As String
        Dim result As String = Nothing
        Dim alpha As String = "abcdefghijklmnopqrstuvwxyz" & ": "
        For X As Integer = 1 To Len(text)
            If InStr(alpha, LCase(Mid(text, X, 1)), CompareMethod.Text) <> 0 Then
                result = result + Mid(text, X, 1)
            End If
        Next
        REMOVEALPHA = result
    End Function
    Private Sub TL_DeleteColumn()
        Try
            ' This is the index of the last used column: a UsedRange starting at column C and
            ' spanning 4 columns gives 3+4-1=6.
            Dim ColumnCnt As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1

            ' Walking right to left keeps the indices of unvisited columns unchanged when a column
            ' is deleted.
            For i = ColumnCnt To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    Private Sub TL_BlankColumn()
        ' Errors are swallowed here, unlike TL_DeleteColumn, which reports them.
        Try
            Dim ColumnCnt As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For i = ColumnCnt To 1 Step -1
                ' This deletes columns that hold exactly one non-empty cell, when that cell is
                ' the row-1 header.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 1 Then
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value Is Nothing Then

                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Chk_Variances_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Variances.CheckedChanged
        ' Checking variances forces occurrence counting on; unchecking leaves it as it is.
        If Chk_Variances.Checked = True Then
            Chk_Count_Occurrence.Checked = True
        Else

        End If
    End Sub
#End Region

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the modal tip form once it closes.
        Using tipForm As New Frm_TipOftheDay
            tipForm.ShowDialog()
        End Using
    End Sub
    Private Sub txt_selectRange_Click(sender As Object, e As EventArgs) Handles txt_selectRange.Click
        ' Multiple_Col2Combine leaves DisplayAlerts off, so alerts and screen updating are turned
        ' back on before StartingRangeData runs.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        StartingRangeData()
        Globals.ThisAddIn.Application.ScreenUpdating = True


    End Sub


End Class
