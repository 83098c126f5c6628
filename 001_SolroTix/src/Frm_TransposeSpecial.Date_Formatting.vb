' Converts text dates into real Excel dates in whichever of the first two columns has a header
' listed in gCFDate, and sets up the form for a fixed repeated-transaction grouping.
' Date_Formatting reads the header names in A1 and B1 and works only on a matching column. It
' writes a DATEVALUE formula into each cell, then pastes the result back as a value.
' SparkLine4RepeatedTrans clears the global state, fills the combo boxes and list with fixed field
' names, and then calls PerformGroupBy and EndPrb. Option Compare Text makes every string
' comparison here case-insensitive, so a header "date" matches a gCFDate entry "Date".
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports WINCER_PF

Partial Public Class Frm_TransposeSpecial
    Inherits System.Windows.Forms.Form

#Region "Common Date Field Formating"
    Private Sub Date_Formatting()
        Try
            Dim shtName = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' This is a row count, not a last-row index, so it equals the last row only when the
            ' used range starts in row 1.
            Dim LRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim ncol As Integer = 0

            Dim i As Integer = 0
            For i = 0 To gCFDate.Count - 1
                Dim itemz As String = Nothing
                itemz = gCFDate.Item(i).ToString()
                Dim Str1 As String = Nothing
                Dim Str2 As String = Nothing

                ' The headers are read again on each pass, and a gCFDate entry that names neither
                ' A1 nor B1 is skipped.
                Str1 = Globals.ThisAddIn.Application.Range("A1").Value
                Str2 = Globals.ThisAddIn.Application.Range("B1").Value

                Dim col_Add As String = Nothing
                If itemz = Str1 Then
                    col_Add = "A"
                    ' The string "1" is converted implicitly to the Integer 1, which is used later
                    ' as the column index in Cells(J, ncol).
                    ncol = "1"
                ElseIf itemz = Str2 Then
                    col_Add = "B"
                    ncol = "2"
                Else
                    Continue For
                End If
                Try

                    Globals.ThisAddIn.Application.ActiveSheet.Columns(col_Add + ":" + col_Add + "").Select()
                    Try
                        ' Dots become slashes, so "15.03.2021" turns into "15/03/2021", a form
                        ' DATEVALUE can parse. How day and month are read depends on Excel's date
                        ' settings.
                        Globals.ThisAddIn.Application.Selection.Replace(What:=".", Replacement:="/", LookAt:=XlLookAt.xlPart _
      , SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
      ReplaceFormat:=False)
                    Catch ex As Exception
                    End Try

                    Globals.ThisAddIn.Application.Cells(1, 1).select
                    Globals.ThisAddIn.Application.Columns(col_Add + ":" + col_Add + "", System.Reflection.Missing.Value).EntireColumn.Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                Catch ex As Exception
                End Try
                For J As Integer = 2 To LRow
                    Try
                        ' Or evaluates both operands, so the cell is read twice even when the
                        ' first test is already true.
                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(J, ncol).Value Is Nothing Or Globals.ThisAddIn.Application.ActiveSheet.Cells(J, ncol).Value Is DBNull.Value Then
                            Continue For
                        Else
                            ' For example, text "3/15/2021" becomes =DATEVALUE("3/15/2021"), which
                            ' evaluates to the serial 44270.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(J, ncol).FormulaR1C1 = "=DATEVALUE(""" & Globals.ThisAddIn.Application.ActiveSheet.Cells(J, ncol).Value & """)"
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(J, ncol).Select()
                            ' Copying the cell and pasting it as values onto itself replaces the
                            ' formula with its numeric result, so no DATEVALUE formulas are left
                            ' in the sheet.
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(J, ncol).Select()
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=False)
                            ' Setting CutCopyMode to 0 clears the copy marquee before the next
                            ' cell is processed.
                            Globals.ThisAddIn.Application.CutCopyMode = CType(0, Microsoft.Office.Interop.Excel.XlCutCopyMode)
                        End If
                    Catch ex As Exception
                        Try
                            ' If any step fails, the cell's value is written back onto itself,
                            ' which re-enters it under the column's new number format.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(J, ncol).value = Globals.ThisAddIn.Application.ActiveSheet.Cells(J, ncol).Value
                        Catch Ex1 As Exception
                        End Try
                    End Try
                Next
                Try
                    Globals.ThisAddIn.Application.Columns(col_Add + ":" + col_Add + "", System.Reflection.Missing.Value).entirecolumn.select()
                    ' The m/d/yyyy format is applied again so the pasted serials display as dates
                    ' and not as plain numbers.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                Catch ex As Exception
                End Try
            Next
            Globals.ThisAddIn.Application.Range("A1").Select()
        Catch ex As Exception
        End Try
    End Sub
#End Region

    Private Sub rad_OptionCombine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad_OptionCombine.CheckedChanged
        If rad_OptionCombine.Checked Then
            Grp_Combine_Column.Visible = True
            cb_TransposeColumn.Items.Clear()
            ' In combine mode, the transpose column is fixed to the single field returned for
            ' "DR_CR", and the user cannot change it.
            FldName = CheckListOfFieldName("DR_CR")
            cb_TransposeColumn.Items.Add(FldName)
            cb_TransposeColumn.SelectedIndex = 0
            cb_TransposeColumn.Enabled = False

        ElseIf Not rad_OptionCombine.Checked Then
            Grp_Combine_Column.Visible = False
        End If
    End Sub

    Public Sub SparkLine4RepeatedTrans()
        processThread.Show("Arranging Data...Please wait.")
        ' Alerts and screen updating are switched off here and are not switched back on in this
        ' method.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        EmptyGlobalVariables()

        cb_BaseColumn.Items.Clear()
        cb_TransposeColumn.Items.Clear()

        cb_BaseColumn.Items.Add("LedgerName")
        cb_TransposeColumn.Items.Add("Amount")

        cb_BaseColumn.SelectedIndex = 0
        cb_TransposeColumn.SelectedIndex = 0

        lstGrpSelFlds.Items.Clear()

        lstGrpSelFlds.Items.Add("NoOfVouchers")

        SelectAll(lstGrpSelFlds)

        ' Blank cells in the Amount column are filled with 0 only when msoffice holds this exact
        ' value.
        If msoffice = "Excel.Application.14" Then

            Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()

                ' If row 1 has no cell that exactly matches "Amount", Find returns Nothing and the
                ' .Select call throws. The Catch then skips the zero fill.
                Globals.ThisAddIn.Application.Selection.Find(What:=cb_TransposeColumn.SelectedItem.ToString(), After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, _
                    SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
                    SearchFormat:=False).Select()
                Dim New_Add As String = Nothing
                New_Add = CStr(Globals.ThisAddIn.Application.Selection.Address)
                New_Add = REMOVEALPHA(New_Add)
                Globals.ThisAddIn.Application.ActiveSheet.Columns(New_Add + ":" + New_Add + "").Select()
                ' With What set to "" and LookAt set to xlWhole, only empty cells in that column
                ' are replaced with "0".
                Globals.ThisAddIn.Application.Selection.Replace(What:="", _
                    Replacement:="0", LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, _
                    SearchFormat:=False, ReplaceFormat:=False)

                Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()
            Catch ex As Exception
            End Try
        End If

        Try
            processThread.Show("Grouping Data...Please wait.")

            ' EndPrb runs only if PerformGroupBy does not throw. Any error in either call is
            ' swallowed.
            PerformGroupBy()
            EndPrb()
        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.Columns("B:B").ColumnWidth = 25.0
        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
    End Sub
End Class
