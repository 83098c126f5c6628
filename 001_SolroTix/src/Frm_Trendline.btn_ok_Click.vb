' Records the trendline options chosen in this dialog into shared DB_Trendline fields, and builds
' a trendline over the active workbook from either the dialog controls or those stored fields. The
' OK handler checks that a primary column and a trendline column are chosen, stores each option as
' a string or list entry, and closes the form. The build section under its Aftererror label runs
' only when the recording block throws past its inner handlers. DB_TrendLines reads the stored
' fields rather than the controls, and btn_ok_Click is what fills those fields. Both builds switch
' off Excel alerts and screen updating, read the two columns through OLE DB from workbook s and
' table tabname, hand off to the grouping or trendline routines, and then restore Excel. Option
' Compare Text makes every string comparison here case-insensitive, including the checks against
' stored option values and msoffice.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports WINCER_PF


Partial Public Class Frm_Trendline
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On the normal path no trendline is built here: after validation and recording, the handler
    ''' closes the form and leaves at the Exit Sub that follows the recording block.
    ''' </summary>
    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click
        Try
            Dim basecolumn As String
            basecolumn = cb_BaseColumn.SelectedItem.ToString
        Catch ex As Exception

        End Try
        Try
            Dim Trcolumn As String
            Trcolumn = cb_TransposeColumn.SelectedItem.ToString
        Catch ex As Exception

        End Try

        Try

            ' Or evaluates both sides, so either a Nothing selection or an empty string counts as
            ' no choice. This check sits inside a Try with an empty Catch, so an exception raised
            ' here lets the handler go on to recording.
            If cb_BaseColumn.SelectedItem = Nothing Or cb_BaseColumn.SelectedItem = "" Then
                MessageBox.Show("Please Select Primary Column.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub
            ElseIf cb_TransposeColumn.SelectedItem = Nothing Or cb_TransposeColumn.SelectedItem = "" Then
                MessageBox.Show("Please Select Column for Trendline.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub

            End If
        Catch ex As Exception
        End Try

        ' Each setting is saved in its own Try. If one control fails, for example a combo with no
        ' selection whose SelectedItem.ToString throws, only that field keeps its earlier value
        ' and the rest are still saved.
        Try
            ' Debit Credit Option
            Try
                ' Only the combine option stores the debit and credit column names; otherwise all
                ' three fields are blanked, so DB_TrendLines sees no combine request.
                If rad_OptionCombine.Checked = True Then
                    DB_Trendline1 = "CombineDebitAndCredit"
                    DB_Trendline2 = cmb_DebitColumn.SelectedItem.ToString
                    DB_Trendline3 = cmb_CreditColumn.SelectedItem.ToString
                Else
                    DB_Trendline1 = ""
                    DB_Trendline2 = ""
                    DB_Trendline3 = ""

                End If

            Catch ex As Exception

            End Try
            ' credit and debit column
            Try
                ' With neither radio checked, DB_Trendline4 keeps the value from an earlier run;
                ' the same holds for the other radio-driven fields below (6, 8, 16, 17, 18, 20 and
                ' 21).
                If Rb_minusdebit.Checked = True Then
                    DB_Trendline4 = "Debit"
                ElseIf Rb_minuscredit.Checked = True Then
                    DB_Trendline4 = "Credit"

                End If

            Catch ex As Exception

            End Try
            Try
                ' Primary Column
                DB_Trendline5 = cb_BaseColumn.SelectedItem.ToString
            Catch ex As Exception

            End Try
            Try
                If rb_PriAscending.Checked = True Then
                    DB_Trendline6 = "BaseAsc"
                ElseIf rb_PriDescending.Checked = True Then
                    DB_Trendline6 = "BaseDesc"

                End If

            Catch ex As Exception

            End Try
            ' tanspose column
            Try
                DB_Trendline7 = cb_TransposeColumn.SelectedItem.ToString
            Catch ex As Exception

            End Try
            Try
                If rb_TrColAsc.Checked = True Then
                    DB_Trendline8 = "TransAsc"
                ElseIf rb_TrColDesc.Checked = True Then
                    DB_Trendline8 = "TransDesc"
                End If


            Catch ex As Exception

            End Try
            Try
                Dim displayvalue As String = ""
                ' Cleared first so group fields from an earlier click don't pile up; names are
                ' added in checked order, and a nonzero count later sends the build to
                ' PerformGroupBy.
                DB_Trendline9.Clear()

                For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    displayvalue = lstGrpSelFlds.CheckedItems(i).ToString
                    DB_Trendline9.Add(displayvalue)
                Next
            Catch ex As Exception

            End Try

            ' Count Of occurrence column
            Try
                ' The condition text is stored only together with its flag; unchecking the box
                ' blanks both, and Chk_Variances below follows the same pattern.
                If Chk_Count_Occurrence.Checked = True Then
                    DB_Trendline10 = "Occurence"
                    DB_Trendline11 = txt_TrendCondtion.Text
                Else
                    DB_Trendline10 = ""
                    DB_Trendline11 = ""
                End If
            Catch ex As Exception

            End Try
            Try
                If Chk_Variances.Checked = True Then
                    DB_Trendline12 = "Variance"
                    DB_Trendline13 = txt_Resultcondition.Text
                Else
                    DB_Trendline12 = ""
                    DB_Trendline13 = ""
                End If
            Catch ex As Exception

            End Try
            Try
                ' The list always holds six entries in the fixed order Count, Sum, Average,
                ' Minimum, Maximum, MVF, each either the name or the name with an NA prefix, so
                ' readers can go by position. Example: if only Sum and Maximum are checked, the
                ' list is NACount, Sum, NAAverage, NAMinimum, Maximum, NAMVF.
                DB_Trendline14.Clear()
                ' Radio button checkboxes
                If Chk_Count.Checked = True Then
                    DB_Trendline14.Add("Count")
                Else
                    DB_Trendline14.Add("NACount")

                End If
                If Chk_Sum.Checked = True Then
                    DB_Trendline14.Add("Sum")
                Else
                    DB_Trendline14.Add("NASum")

                End If
                If Chk_Average.Checked = True Then
                    DB_Trendline14.Add("Average")
                Else
                    DB_Trendline14.Add("NAAverage")

                End If

                If Chk_Minimum.Checked = True Then
                    DB_Trendline14.Add("Minimum")
                Else
                    DB_Trendline14.Add("NAMinimum")
                End If

                If Chk_Maximum.Checked = True Then
                    DB_Trendline14.Add("Maximum")
                Else
                    DB_Trendline14.Add("NAMaximum")
                End If
                If Chk_MVF.Checked = True Then
                    DB_Trendline14.Add("MVF")
                Else
                    DB_Trendline14.Add("NAMVF")
                End If
            Catch ex As Exception

            End Try


            ' These two flags are stored as the text "True" or "False" and sit outside any inner
            ' Try, so an exception here reaches the outer Catch and jumps to Aftererror.
            If Chk_TL_Parent.Checked = True Then
                DB_Trendline_ParentStatus = "True"
            Else
                DB_Trendline_ParentStatus = "False"
            End If
            If Chk_TL_PrimaryGroup.Checked = True Then
                DB_Trendline_PrimaryGroupStatus = "True"
            Else
                DB_Trendline_PrimaryGroupStatus = "False"
            End If
            'view options
            Try
                ' Sparklines stores only the style in field 16; Chart stores the sheet choice in
                ' 17 and the position in 18, and the position is chosen the same way for the
                ' active sheet and a new sheet.
                If rb_SparkLine.Checked = True Then
                    DB_Trendline15 = "Sparklines"
                    If rb_Lines.Checked = True Then
                        DB_Trendline16 = "Lines"
                    ElseIf rb_Column.Checked = True Then
                        DB_Trendline16 = "Column"
                    ElseIf rb_winLoss.Checked = True Then
                        DB_Trendline16 = "WinLoss"
                    End If
                ElseIf rb_Chart.Checked = True Then
                    DB_Trendline15 = "Chart"
                    If rb_Activesheet.Checked = True Then
                        DB_Trendline17 = "ActiveSheet"
                        If rb_RightofData.Checked = True Then
                            DB_Trendline18 = "RightOfData"
                        ElseIf rb_BelowData.Checked = True Then
                            DB_Trendline18 = "BelowOfData"
                        End If


                    ElseIf rb_newsheet.Checked = True Then
                        DB_Trendline17 = "NewSheet"
                        If rb_RightofData.Checked = True Then
                            DB_Trendline18 = "RightOfData"
                        ElseIf rb_BelowData.Checked = True Then
                            DB_Trendline18 = "BelowOfData"
                        End If

                    End If
                End If
            Catch ex As Exception

            End Try
            Try
                ' Display for selected fields in the listbox 
                DB_Trendline19.Clear()

                Dim displayvalue As String = Nothing

                ' Same clear-and-refill as the group fields, in checked order.
                For i As Integer = 0 To Lst_SelInputFld.CheckedItems.Count - 1
                    displayvalue = Lst_SelInputFld.CheckedItems(i).ToString()
                    DB_Trendline19.Add(displayvalue)

                Next
            Catch ex As Exception

            End Try

            Try
                ' Display form worksheet
                If Rb_WorkSheet.Checked = True Then
                    DB_Trendline20 = "Worksheet"
                ElseIf Rb_DisplayForm.Checked = True Then
                    DB_Trendline20 = "DisplayForm"
                End If
            Catch ex As Exception

            End Try

            Try
                If rb_ResultDetails.Checked = True Then
                    DB_Trendline21 = "Details"
                ElseIf rb_ResultsSummary.Checked = True Then
                    DB_Trendline21 = "Summary"
                End If
            Catch ex As Exception

            End Try


            ' This is the normal end: the dialog closes, and the Exit Sub after the Try skips
            ' everything below the label.
            Me.Close()

        Catch ex As Exception
            GoTo Aftererror
        End Try

        Exit Sub
' Reached only through the GoTo in the outer Catch. Alerts and screen updating are switched off
' here, and every early exit below turns them back on before leaving.
Aftererror:
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        EmptyGlobalVariables()

        ' In a late-bound comparison with a string, Nothing compares equal to "", so an unselected
        ' combo also matches.
        If cb_BaseColumn.SelectedItem = "" Then
            MessageBox.Show("Please select Primary Column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        ElseIf cb_TransposeColumn.SelectedItem = "" Then
            MessageBox.Show("Please select Column to Transpose.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End If
        Try
            ' And evaluates both operands, and the summary column is required only when the
            ' Summary result type is chosen.
            If rb_ResultsSummary.Checked = True And cb_SummaryCol.SelectedItem = "" Then
                MessageBox.Show("Please select summary column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub

            End If
        Catch ex As Exception

        End Try
        Try
            If rad_OptionCombine.Checked = True Then Combine_Columns()
        Catch ex As Exception

        End Try


        ' Only when msoffice equals this value, the code searches row 1 for the trendline column's
        ' header as a whole-cell, case-insensitive match. It turns the found cell's address into a
        ' column reference through REMOVEALPHA, then replaces whole-cell matches of an empty
        ' string in that column with 0. Any failure, such as Find returning Nothing because no
        ' header matched, is swallowed and the build continues.
        If msoffice = "Excel.Application.14" Then
            Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select
                Globals.ThisAddIn.Application.Selection.Find(What:=cb_TransposeColumn.SelectedItem.ToString & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
                Dim strColLtr As String = Nothing

                strColLtr = Globals.ThisAddIn.Application.Selection.Address
                strColLtr = REMOVEALPHA(strColLtr)
                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & strColLtr & ":" & strColLtr & "").Select
                Globals.ThisAddIn.Application.Selection.Replace(What:="", Replacement:="0", LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select
            Catch ex As Exception

            End Try
        End If

        ' The three chart flags are set only for Chart. Display form forces the other two to
        ' False, and if neither Worksheet nor DisplayForm is checked, all three keep their earlier
        ' values.
        If rb_Chart.Checked = True Then
            If Rb_WorkSheet.Checked = True Then
                TrendChartDisplayForm = False
                If rb_newsheet.Checked = True Then
                    TrendChartNewsheet = True
                Else
                    TrendChartNewsheet = False
                End If
                If rb_BelowData.Checked = True Then
                    TrendChartPositionBelow = True
                Else
                    TrendChartPositionBelow = False
                End If
            ElseIf Rb_DisplayForm.Checked = True Then
                TrendChartDisplayForm = True
                TrendChartNewsheet = False
                TrendChartPositionBelow = False

            End If
        End If
        Try

            StartPrB()
            ' When group fields are checked, the build goes through PerformGroupBy; otherwise the
            ' two columns are read straight from the sheet.
            If lstGrpSelFlds.CheckedItems.Count <> 0 Then
                PerformGroupBy()


                EndPrb()
            Else
                processThread.Show("Adding Trendline...Please wait.")
                Try

                    Dim con As New System.Data.OleDb.OleDbConnection
                    Dim da As System.Data.OleDb.OleDbDataAdapter
                    Dim dt As New DataTable

                    ' HDR=YES makes the sheet's first row supply the field names, so the header
                    ' text picked in the combos can be queried directly.
                    con = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "")
                    con.Open()
                    Try
                        ' Removing ] from each name stops it from closing the bracketed identifier
                        ' early; for example, a header Amt]X is sent as [AmtX].
                        Dim query As String = "Select [" & cb_BaseColumn.SelectedItem.ToString.Replace("]", "") & "],[" & cb_TransposeColumn.SelectedItem.ToString.Replace("]", "") & "] from [" & tabname & "]"
                        da = New OleDb.OleDbDataAdapter(query, con)
                        da.Fill(dt)
                    Finally
                        con.Close()
                    End Try
                    Try
                        ' Only the display-form routine receives the filled table; AddTrendLine is
                        ' called without it. An exception in either is swallowed, so
                        ' AdditionalOptions still runs.
                        If Rb_DisplayForm.Checked = True Then
                            addTrendlineNewlogic(dt)
                        Else
                            AddTrendLine()
                        End If
                    Catch ex As Exception

                    End Try
                    ' Both branches call the same routine, so AdditionalOptions runs for charts
                    ' and sparklines alike.
                    If rb_Chart.Checked = True Then
                        AdditionalOptions()
                    Else
                        AdditionalOptions()
                    End If

                Catch ex As Exception

                End Try
                EndPrb()
            End If


            ' EndPrb runs again here after either branch, so on a normal run it is called twice.
            EndPrb()
        Catch ex As Exception
            ' After any failure, A1 is still selected, the dialog closes, and Excel settings are
            ' restored by the lines below.
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select
        End Try


        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select

        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
    ''' <summary>
    ''' Repeats the Aftererror build using stored fields in place of controls: 5 and 7 for the
    ''' columns, 1 for combining, 15, 20, 17 and 18 for the chart flags, the count of 9 for
    ''' grouping, and 20 for the display-form choice. Unlike that path, it does not check the
    ''' summary column or run the blank-fill step for msoffice.
    ''' </summary>
    Sub DB_TrendLines()


        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' EmptyGlobalVariables runs before any stored field is read here.
        EmptyGlobalVariables()

        ' A field that was never set is Nothing, and Nothing equals "" in a VB string comparison,
        ' so a missing primary column is caught here too.
        If DB_Trendline5 = "" Then
            MessageBox.Show("Please select Primary Column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        ElseIf DB_Trendline7 = "" Then
            MessageBox.Show("Please select Column to Transpose.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End If
        Try
            If DB_Trendline1 = "CombineDebitAndCredit" Then Combine_Columns()
        Catch ex As Exception

        End Try

        ' Same mapping as the radio version: only "BelowOfData" sets the below position, and any
        ' other stored value, such as "RightOfData", leaves it False.
        If DB_Trendline15 = "Chart" Then
            If DB_Trendline20 = "Worksheet" Then
                TrendChartDisplayForm = False
                If DB_Trendline17 = "NewSheet" Then
                    TrendChartNewsheet = True
                Else
                    TrendChartNewsheet = False
                End If
                If DB_Trendline18 = "BelowOfData" Then
                    TrendChartPositionBelow = True
                Else
                    TrendChartPositionBelow = False
                End If
            ElseIf DB_Trendline20 = "DisplayForm" Then
                TrendChartDisplayForm = True
                TrendChartNewsheet = False
                TrendChartPositionBelow = False

            End If
        End If
        Try

            StartPrB()
            If DB_Trendline9.Count <> 0 Then
                PerformGroupBy()


                EndPrb()
            Else
                processThread.Show("Adding Trendline...Please wait.")
                Try

                    Dim con As New System.Data.OleDb.OleDbConnection
                    Dim da As System.Data.OleDb.OleDbDataAdapter
                    Dim dt As New DataTable

                    con = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "")
                    con.Open()
                    Try
                        ' Same bracket stripping as the click handler, applied to the stored
                        ' column names.
                        Dim query As String = "Select [" & DB_Trendline5.ToString.Replace("]", "") & "],[" & DB_Trendline7.ToString.Replace("]", "") & "] from [" & tabname & "]"
                        da = New OleDb.OleDbDataAdapter(query, con)
                        da.Fill(dt)
                    Finally
                        con.Close()
                    End Try
                    Try
                        If DB_Trendline20 = "DisplayForm" Then
                            addTrendlineNewlogic(dt)
                        Else
                            AddTrendLine()
                        End If
                    Catch ex As Exception

                    End Try
                    If DB_Trendline15 = "Chart" Then
                        AdditionalOptions()
                    Else
                        AdditionalOptions()
                    End If

                Catch ex As Exception

                End Try
                EndPrb()
            End If


            EndPrb()
        Catch ex As Exception

        End Try


        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select

        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
