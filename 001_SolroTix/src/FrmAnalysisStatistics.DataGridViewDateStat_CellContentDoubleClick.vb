' Handles a drill-down from a cell of the date statistics grid. The row label in column 0 picks
' which statistic was clicked, the clicked column names the field, and shared globals are filled
' before a drill-down form is shown modally. For the date, month, weekday, null-count and
' record-number rows, the handler stores a value in gDGVcurrentValue, builds DrillQryString
' through DrillDownStat only when Svr_sCAAT_Active is False, and opens FrmDrillDownResult. For the
' inconsistent-date row it works on the active Excel sheet instead: it colors the cells whose
' number format differs from row 2, filters by that color, reads the visible rows back through ACE
' OLE DB, and shows them in FrmNavigate. Option Compare Text makes every string comparison here
' case-insensitive, including the Case labels and the "0" checks.
Option Compare Text

Imports WINCER_PF
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core

Imports SolroTix.GlobalVariable1
Imports SolroTix.ExtensionMethods

Partial Public Class FrmAnalysisStatistics
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wired to CellDoubleClick, not CellContentDoubleClick, so a double-click anywhere in a cell
    ''' triggers it. The position is read from CurrentCell rather than from e, which relies on the
    ''' double-click having made the clicked cell current.
    ''' </summary>
    Private Sub DataGridViewDateStat_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewDateStat.CellDoubleClick
        Dim i, j As Integer
        Dim CurrentValue As String
        Dim DateColName As String

        i = Me.DataGridViewDateStat.CurrentCell.RowIndex
        j = Me.DataGridViewDateStat.CurrentCell.ColumnIndex
        ' The clicked cell and the row's label cell must both hold a value, because ToString is
        ' called on them directly.
        CurrentValue = Me.DataGridViewDateStat.Rows(i).Cells(j).Value.ToString
        DateColName = Me.DataGridViewDateStat.Rows(i).Cells(0).Value.ToString
        ' The column's Name is the field the statistic belongs to; it is bracketed below for use
        ' as a field reference.
        Dim sValue As String = Me.DataGridViewDateStat.Columns.Item(j).Name.ToString

        ' The global is cleared and then set a few lines later to the row label, so it never keeps
        ' a value from an earlier drill-down.
        gDrilledDownVar = Nothing 'MOD19(Sampling Log)
        gReFirstFld = "[" & sValue & "]"
        ' Records which table the drill-down refers to, alongside the field in gReFirstFld; both
        ' are set before any form is opened.
        gReTblNo = gCurrentFileNo

        gDrilledDownVar = DateColName '(Drilldown from Statistics Result) ,if pressed total then

        ' Column 0 holds the row labels, so a double-click there only updates the globals above
        ' and opens nothing.
        If j = 0 Then
            Exit Sub
        End If

        ' Cleared on every drill-down so that a sampling extract set by an earlier action does not
        ' carry into this one.
        ExtractSampling = ""

        ' The row label picks the branch. Because of Option Compare Text, a label such as "march
        ' ==>>" still matches "March ==>>". Labels that match no Case fall through to Case Else
        ' and do nothing.
        Select Case DateColName
            Case "Earliest Date ==>>"
                ' A zero count means there is nothing to drill into. Only the January, May and
                ' December branches tell the user; the other branches return silently.
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                ' For this row the cell text itself, not a month number, is passed on to the
                ' drill-down form.
                gDGVcurrentValue = CurrentValue 'MOD19(Sampling Log)
                Dim SD As New FrmDrillDownResult
                ' DrillQryString is rebuilt only when Svr_sCAAT_Active is False. Otherwise it
                ' keeps whatever value it already had when the form opens.
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                ' ShowDialog blocks until the drill-down form closes, and Dispose then releases
                ' it; each branch uses its own local form.
                SD.ShowDialog()
                SD.Dispose()

            Case "January ==>>"
                If CurrentValue = "0" Then
                    MessageBox.Show("No Records", "eCAAT", MessageBoxButtons.OK)
                    Exit Sub
                End If
                ' Month rows pass the month's number (January = 1 ... December = 12) rather than
                ' the count in the cell. For example, double-clicking "March ==>>" with a count of
                ' 5 stores 3; the count only serves as the "0" gate above.
                gDGVcurrentValue = 1
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            ' Same pattern as January with gDGVcurrentValue = 2, except that a zero count exits
            ' without a message.
            Case "February ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = 2
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "March ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = 3
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "April ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = 4
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "May ==>>"
                If CurrentValue = "0" Then
                    MessageBox.Show("No Records", "eCAAT", MessageBoxButtons.OK)
                    Exit Sub
                End If
                gDGVcurrentValue = 5
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "June ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = 6
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "July ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = 7
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "August ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = 8
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "September ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = 9
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "October ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = 10
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "November ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = 11
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "December ==>>"
                If CurrentValue = "0" Then
                    MessageBox.Show("No Records", "eCAAT", MessageBoxButtons.OK)
                    Exit Sub
                End If
                gDGVcurrentValue = 12
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            ' From here to Sunday, each branch passes the clicked cell's text unchanged as
            ' gDGVcurrentValue instead of a month number.
            Case "Number of Null Value ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = CurrentValue
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "Latest Date ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = CurrentValue
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "Record Numbers of Earliest Date ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = CurrentValue
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "Record Numbers of Latest Date ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = CurrentValue
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            ' The weekday rows follow the same path as the rows above; only the label passed to
            ' DrillDownStat differs.
            Case "Monday ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = CurrentValue
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "Tuesday ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = CurrentValue
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "Wednesday ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = CurrentValue
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "Thursday ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = CurrentValue
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "Friday ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = CurrentValue
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "Saturday ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = CurrentValue
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            Case "Sunday ==>>"
                If CurrentValue = "0" Then
                    Exit Sub
                End If
                gDGVcurrentValue = CurrentValue
                Dim SD As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then
                    DrillQryString = DrillDownStat(DateColName)
                End If
                SD.ShowDialog()
                SD.Dispose()

            ' This branch does not open FrmDrillDownResult. It marks, filters and extracts the
            ' rows of the active Excel sheet itself, and it has no "0" check on the clicked value.
            Case "No. of Cells with Inconsistent Date ==>>"
                ' The statistics form is closed first, but the handler still runs to the end;
                ' everything after this works on the Excel application through Globals.ThisAddIn.
                Me.Close()
                Dim svar As String = Nothing
                Dim ActiveSheetName As String = Nothing
                Dim C As Integer
                Dim TotRec
                Dim objRange
                C = 0
                ActiveSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Select()
                ' TotRec is the number of rows in the used range, counted from its first row. It
                ' is the last row of the range selected below on the assumption that the data
                ' starts in row 1.
                TotRec = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                Try
                    Dim ary As New ArrayList()
                    Dim FieldName As String
                    ' The field name is recovered from gReFirstFld by stripping the brackets added
                    ' earlier. The list holds exactly this one name, so the loop below runs once.
                    FieldName = gReFirstFld
                    FieldName = FieldName.Replace("[", "")
                    FieldName = FieldName.Replace("]", "")
                    ary.Add(FieldName)
                    For Cnt As Integer = 0 To ary.Count - 1
                        svar = ary.Item(Cnt).ToString
                        ' An exact Match (type 0) of the header in row 1 gives the field's column
                        ' number, for example 3 for a header in C1. If the header is missing,
                        ' WorksheetFunction.Match throws, and the outermost Catch restores alerts
                        ' and screen updating.
                        objRange = Globals.ThisAddIn.Application.WorksheetFunction.Match(svar, Globals.ThisAddIn.Application.Sheets(ActiveSheetName).Rows(1), 0)
                        If svar = FieldName Then
                            ' C repeats the same lookup; it is used after the loop as the header
                            ' cell to select and as the AutoFilter field index.
                            C = Globals.ThisAddIn.Application.WorksheetFunction.Match(svar, Globals.ThisAddIn.Application.Sheets(ActiveSheetName).Rows(1), 0)
                        End If
                        ' Row 2 is the reference cell. If it is not a date, the process stops with
                        ' a message before any cell is colored.
                        If (IsDate(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, objRange).Value)) = True Then
                        Else
                            EndPrb()
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            MessageBox.Show("The Default cell does not have the Date value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        Globals.ThisAddIn.Application.Worksheets(ActiveSheetName).Select()
                        Dim range As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, objRange), Globals.ThisAddIn.Application.Cells(TotRec, objRange))
                        range.Select()

                        Dim i1 As Integer
                        Dim FormatName As String
                        i1 = 0
                        FormatName = ""
                        ' i1 is the row count of the used range, so the coloring loop runs from
                        ' row 3 to the last used row.
                        i1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                        ' Row 2's NumberFormat is the reference format. If reading it fails,
                        ' FormatName stays "" and every later cell compared against it counts as
                        ' different.
                        Try
                            FormatName = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, objRange).NumberFormat
                        Catch ex As Exception
                        End Try

                        Try
                            ' intResult holds the fill color as a single number. The same value is
                            ' split into R, G and B below so that the AutoFilter can ask for
                            ' exactly this color.
                            intResult = "8454016"
                            ' Row 2 is the reference and is never colored. Each cell from row 3
                            ' down whose NumberFormat differs from it gets a solid fill; matching
                            ' cells are skipped.
                            For intCntr = 3 To i1
                                If Globals.ThisAddIn.Application.ActiveSheet.Cells(intCntr, objRange).NumberFormat = FormatName Then
                                    Continue For
                                End If
                                With Globals.ThisAddIn.Application.ActiveSheet.Cells(intCntr, objRange)
                                    .Select()
                                    With Globals.ThisAddIn.Application.Selection.Interior
                                        .Pattern = XlPattern.xlPatternSolid
                                        .PatternColorIndex = XlPattern.xlPatternAutomatic
                                        .Color = intResult
                                        ' Excel colors keep red in the low byte, green in the next
                                        ' byte and blue in the third. For example, 197121 =
                                        ' 3*65536 + 2*256 + 1 gives R = 1, G = 2, B = 3, and
                                        ' RGB(1, 2, 3) rebuilds 197121. If no cell was colored, R,
                                        ' G and B are not assigned here.
                                        R = intResult Mod 256
                                        G = intResult \ 256 Mod 256
                                        B = intResult \ 65536 Mod 256
                                        .TintAndShade = 0
                                        .PatternTintAndShade = 0
                                    End With
                                End With
                            Next
                        Catch ex As Exception
                        End Try
                    Next
                    ' Selecting the header and calling AutoFilter with no arguments switches the
                    ' sheet's filter on, so that the filter call below can apply a criterion.
                    Globals.ThisAddIn.Application.Cells(1, C).Select()
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    ' The range covers the whole sheet from column A, so Field:=C is the same
                    ' number as the sheet column. xlFilterCellColor keeps only the rows whose fill
                    ' equals RGB(R, G, B), which are the rows with a non-matching format.
                    With Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576")
                        .AutoFilter(Field:=C, Criteria1:=RGB(R, G, B), Operator:=XlAutoFilterOperator.xlFilterCellColor)
                    End With

                    Try
                        Dim ds As New DataSet
                        LoadGlobalVariables()

                        Dim TempSheet As String = ""
                        Dim TempSheet1 As String = ""
                        Try
                            ' After filtering, the visible cells are the header row plus the
                            ' colored rows; only these are copied.
                            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(XlCellType.xlCellTypeVisible).Copy()

                            TempSheet1 = Globals.ThisAddIn.Application.ActiveSheet.Name
                            TempSheet = "eCAAT_ExtractVisibleCells"

                            Try
                                ' The copy is pasted into a new sheet placed after the source
                                ' sheet and given a fixed name, so the OLE DB query can address it
                                ' by that name. TempSheet1 keeps the source sheet's name so it can
                                ' be reselected afterwards.
                                Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                                Globals.ThisAddIn.Application.ActiveSheet.Paste()
                                Globals.ThisAddIn.Application.ActiveSheet.name = TempSheet
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                            Catch ex As Exception
                            End Try
                            ' ACE reads the workbook as saved on disk, so it is saved for the query below to
                            ' find the extract sheet.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Catch ex As Exception
                        End Try

                        Try
                            Dim sSQL As String = Nothing
                            ' The "$" suffix after the sheet name in brackets is how the ACE Excel
                            ' provider names a whole worksheet as a table.
                            sSQL = "Select * From [" & TempSheet & "$]"

                            Dim conn As OleDbConnection
                            Dim cmd As OleDbCommand = Nothing
                            Dim da As OleDbDataAdapter = Nothing
                            ' HDR=YES makes the first pasted row, the header row, supply the
                            ' DataTable's column names rather than being read as data.
                            conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                            conn.Open()
                            cmd = New OleDbCommand(sSQL, conn)
                            cmd.CommandTimeout = 300
                            da = New OleDbDataAdapter(cmd)
                            ' Fill loads the whole extract sheet into the first table of ds. cDs
                            ' then holds the same DataSet for use outside this method.
                            da.Fill(ds)
                            cDs = ds
                            cmd.Cancel()
                            conn.Close()

                            ' FrmNavigate displays the extracted rows through the DataTable's
                            ' DefaultView.
                            Dim f2 As New FrmNavigate
                            With f2
                                f2.DataGridView1.DataSource = ds.Tables(0).DefaultView
                                ' An empty extract ends the process: the user is told, the
                                ' temporary sheet is deleted, and the source sheet's filter is
                                ' left as it is.
                                If ds.Tables(0).Rows.Count = 0 Then
                                    MessageBox.Show("No record available to drilldown", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Try
                                        ' DisplayAlerts is turned off so that Excel deletes the
                                        ' sheet without asking for confirmation; it is turned back
                                        ' on right after.
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(TempSheet).Delete()
                                    Catch ex As Exception
                                    End Try
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If
                                ' The progress indicator is closed only when there are rows to
                                ' show, just before the modal grid opens.
                                EndProgressBar()
                                ' DoubleBuffered is called on the grid before it is shown.
                                f2.DataGridView1.DoubleBuffered(True)
                                .ShowDialog()
                                .Dispose()

                                ' The temporary sheet is removed after FrmNavigate closes. Errors
                                ' are swallowed so that the clean-up steps below still run.
                                Try
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(TempSheet).Delete()
                                Catch ex As Exception
                                End Try

                                ' Returning to the source sheet and calling AutoFilter again on A1
                                ' switches its filter off. The cell colors applied earlier remain.
                                Globals.ThisAddIn.Application.Sheets(TempSheet1).Select()
                                Globals.ThisAddIn.Application.Range("A1").Select()
                                Globals.ThisAddIn.Application.Selection.AutoFilter()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                            End With

                        Catch ex As Exception
                            ' Each Catch in this branch ends by setting DisplayAlerts and
                            ' ScreenUpdating back to True. This keeps Excel from being left
                            ' without alerts or screen updates after a failure at any step.
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                        End Try

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try

                Catch ex As Exception
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End Try
            ' Labels that match no Case, such as any extra summary row, end the handler with the
            ' globals already updated but no form opened.
            Case Else
        End Select
    End Sub
End Class
