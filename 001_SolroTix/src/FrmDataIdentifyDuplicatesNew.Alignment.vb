' Formats the active Excel worksheet as a monthly report and keeps this form's output options
' consistent with each other. Alignment writes a heading into A1, styles the used columns,
' highlights and date-formats the header row, and, unless the global total flags read "True",
' deletes the column holding "Grand Total" and then the row at the used-range row count. Every
' step acts through the Excel selection, so each range is selected before it is changed. Option
' Compare Text makes the "True" comparisons below case-insensitive.
Option Compare Text
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Tools
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.IO.Stream
Imports System.IO.StringReader
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Net.Http
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.html.simpleparser
Imports Newtonsoft.Json.Linq
Imports System.Net.Http.Headers
Imports Microsoft.Office.Interop
Partial Class FrmDataIdentifyDuplicatesNew
    Inherits System.Windows.Forms.Form

    Private Sub Alignment()
        'here we including Number formating 
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' When the heading setting is Nothing, an empty string is written instead, so A1 is still
        ' part of the used range.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = If(GlobalVariable1.MonthlyReportCharFld, "")
        Dim LastHeaderCell As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address ' Check for Cells with contents, merged and formatted
        ' Takes the part after the colon, so the used range must span more than one cell; a
        ' single-cell address has no second part.
        LastHeaderCell = Split(LastHeaderCell, ":")(1)
        LastHeaderCell = LastHeaderCell.Replace("$", "")
        LastHeaderCell = GlobalVariable1.REMOVEALPHA(LastHeaderCell)
        ' The same processed value is used as the end column here and in the header range below.
        Globals.ThisAddIn.Application.Columns("A:" & LastHeaderCell & "").Select()
        Globals.ThisAddIn.Application.Selection.Style = "Comma"
        Globals.ThisAddIn.Application.Range("A1").Select()
        'Format header raw 
        Globals.ThisAddIn.Application.Range("A1:" & LastHeaderCell & "1").Select()
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Excel.Constants.xlCenter
            .VerticalAlignment = Excel.Constants.xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Excel.Constants.xlContext
            .MergeCells = False
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlSolid
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' The whole of row 1 gets this format, so any date serial in a header cell shows as month
        ' and two-digit year, while text headers are unchanged.
        Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"
        Globals.ThisAddIn.Application.Range("A1").Select()
        'Check if Column has grand totals 
        Dim GrandTotalAddress As String

        ' Any casing of "True" keeps the grand-total column; any other value, including an empty
        ' one, removes it.
        If GlobalVariable1.MonthlyReportColumnTotal = "True" Then
        Else
            GrandTotalAddress = Nothing
            ' xlPart matches any cell that contains "Grand Total". The search starts after A1, so
            ' A1 itself is checked last. With no match no column is deleted.
            Dim GrandTotalCell As Excel.Range = Globals.ThisAddIn.Application.Cells.Find(What:="Grand Total", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=Excel.XlLookAt.xlPart _
                               , LookIn:=Excel.XlFindLookIn.xlFormulas, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
            If GrandTotalCell IsNot Nothing Then
                GrandTotalCell.Select()
                GrandTotalAddress = Globals.ThisAddIn.Application.Selection.Address ' Check for Cells with contents, merged and formatted
                GrandTotalAddress = GlobalVariable1.REMOVEALPHA(GrandTotalAddress)
                Globals.ThisAddIn.Application.Columns(GrandTotalAddress & ":" & GrandTotalAddress & "").Select()
                ' Columns to the right shift left, so the used range shrinks by one column before
                ' the row count below is read.
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlToLeft)
            End If
            Globals.ThisAddIn.Application.Range("A1").Select()
        End If

        'Check if Row has Grand Totals
        Dim GrandTotalAddress2 As String
        GrandTotalAddress2 = Nothing
        ' The row count is stored as text so it can build a row reference; for a used range of
        ' A1:F20 it is "20" and row 20:20 is deleted.
        GrandTotalAddress2 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

        If GlobalVariable1.MonthlyReportRowTotal = "True" Then
        Else
            Globals.ThisAddIn.Application.Rows(GrandTotalAddress2 & ":" & GrandTotalAddress2 & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        End If
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub


    Private Sub Rb_AddUniqueInDuplicates_CheckedChanged_1(sender As Object, e As EventArgs) Handles Rb_AddUniqueInDuplicates.CheckedChanged
        If Rb_AddUniqueInDuplicates.Checked = True Then
            ' Choosing this option forces output to a sheet, allows only the detail view and turns
            ' the summary view off.
            Rb_ResultForm.Checked = False
            Rb_ExcelSheet.Checked = True
            RadioDetails.Checked = True
            RadioDetails.Enabled = True
            RadioSummary.Checked = False
            RadioSummary.Enabled = False
        End If
    End Sub

    Private Sub Rb_AddUniqueInAll_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_AddUniqueInAll.CheckedChanged
        If Rb_AddUniqueInAll.Checked = True Then
            ' Here both the detail and summary choices are cleared and disabled, leaving only
            ' sheet output.
            Rb_ResultForm.Checked = False
            Rb_ExcelSheet.Checked = True
            RadioDetails.Checked = False
            RadioDetails.Enabled = False
            RadioSummary.Checked = False
            RadioSummary.Enabled = False
        End If
    End Sub

    Private Sub Chk_GroupBy_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_GroupBy.CheckedChanged
        If Rb_AddUniqueInDuplicates.Checked = True Or Rb_AddUniqueInAll.Checked = True Then
            ' The box is pinned to whether an add-unique option is selected. Setting Checked
            ' inside this handler raises the event again only when the value changes, and the
            ' second pass sets the same value, so it does not loop.
            Chk_GroupBy.Checked = True
        Else
            Chk_GroupBy.Checked = False
        End If

    End Sub

End Class
