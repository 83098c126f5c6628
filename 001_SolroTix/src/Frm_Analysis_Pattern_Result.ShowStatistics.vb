' Computes summary figures for one column of the result grid on the currently selected tab and
' shows them as a single line of text in lblStat. The value of Tag chooses the branch. Text-like
' types get counts of empty and non-empty cells with a text maximum and minimum. Numeric types get
' count, sum, maximum, minimum and average, and date types get count, earliest and latest date and
' a count per calendar month; any other Tag runs the numeric branch. Every branch seeds its bounds
' from row 0, then walks the rows of whichever of DataGridView1 to DataGridView10 matches
' TabControl1's selected tab name, skipping cells that cannot be read or converted. Option Compare
' Text makes the Tag match and the text maximum and minimum ignore case, and errors inside a
' branch are swallowed, so a failed run leaves lblStat cleared.
Option Compare Text

Imports SolroTix.SolroTix
Imports SolroTix.SoftCAAT_API
Imports SolroTix.SoftCAAT_API.SoftCAAT_API
Imports SolroTix.SoftCAAT_App
Imports PRISAREX_PF
Imports PRISAREX_PF.PRISAREX_PF
Imports System
Imports Microsoft.Office.Interop.Excel
Imports Microsoft
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Runtime.Remoting
Imports System.Management
Imports System.Security.Permissions
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports SolroTix.Frm_ATT_Analysis_Result_Pattern.PrintDocument

Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; it reads ColumnIndex, Tag and
    ''' TabControl1.SelectedTab, so callers set those first. It only reads the grids and writes
    ''' lblStat.Text and lblStat.Visible. All the accumulators below are locals, so each call starts
    ''' from zero and nothing carries over from an earlier call.
    ''' </summary>
    Sub ShowStatistics()
        '-------------------------------------
        Dim davg As Decimal
        '-------------------------------------
        Dim MaxValueD, MinValueD As Date
        '------------------------------------- 
        Dim countNull As Double = 0
        ' Used only by the text branch, where it counts non-empty cells and, on reaching 1, marks
        ' the row whose value replaces both seeds.
        Dim countNotNull As Double = 0
        ' Shared by the numeric and date branches. It counts only rows whose cell converted, so it
        ' can be smaller than the grid's row count, and the numeric branch divides sum1 by it for
        ' the average.
        Dim countRecords As Double = 0
        ' Running total of the converted numeric cells; only the numeric branch adds to it, and
        ' only for rows that converted.
        Dim sum1 As Double = 0
        ' Set to 1 after a successful read. The failing path leaves the loop iteration before it
        ' is added, so countRecords rises by exactly one per converted row.
        Dim NoNullValue As Double
        ' Until the seed step assigns it, this holds the Double default of 0, which is what it
        ' keeps if the selected tab name matches none of the ten grids.
        Dim MaxValue As Double
        Dim MinValue As Double

        ' The column name always comes from DataGridView1 at ColumnIndex, and every grid is then
        ' indexed by that name, so on other tabs the column with the same name is read. An
        ' out-of-range ColumnIndex throws here, outside any Try, so that exception reaches the
        ' caller instead of being swallowed.
        Dim colname As String = DataGridView1.Columns(ColumnIndex).Name
        '-------------------------------------
        Dim Jan As Integer = 0    'هاي إنو يشمل من فهرس 1 - 12
        Dim Feg As Integer = 0
        Dim Mar As Integer = 0
        Dim Avr As Integer = 0
        Dim May As Integer = 0
        Dim Jun As Integer = 0
        Dim Jul As Integer = 0
        Dim Aug As Integer = 0
        Dim Sep As Integer = 0
        Dim Oct As Integer = 0
        Dim Nov As Integer = 0
        Dim Dec As Integer = 0
        '................................................Type String
        Select Case Tag
            ' Under Option Compare Text these string cases match without regard to case, so a Tag
            ' of "s" also lands here. A type name in Tag must be the full name, such as
            ' System.String; a bare String matches none of the listed cases and falls to Case
            ' Else.
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                '-------------------------------------
                lblStat.Text = Nothing
                '-------------------------------------
                Try
                    ' MaxS and MinS are untyped, so the seeds hold whatever the first cell holds.
                    ' The first non-empty row replaces them with strings, and the label prints
                    ' them through ToString.
                    Dim MaxS = Nothing
                    Try
                        ' If the tab control has no pages, SelectedTab is Nothing and reading its
                        ' Name throws, which sends this seed to the Catch. If the name matches
                        ' none of the ten tabs, no branch assigns and MaxS stays Nothing.
                        With TabControl1
                            If .SelectedTab.Name = "TabPage_Rule1" Then
                                ' Row 0 is read even when it is empty. If it holds a database
                                ' null, MaxS keeps that value until the first non-empty row
                                ' replaces it. If no row is non-empty it is never replaced and
                                ' prints as its text, which for DBNull is empty.
                                MaxS = DataGridView1.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule2" Then
                                MaxS = DataGridView2.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule3" Then
                                MaxS = DataGridView3.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule4" Then
                                MaxS = DataGridView4.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule5" Then
                                MaxS = DataGridView5.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule6" Then
                                MaxS = DataGridView6.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule7" Then
                                MaxS = DataGridView7.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule8" Then
                                MaxS = DataGridView8.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule9" Then
                                MaxS = DataGridView9.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule10" Then
                                MaxS = DataGridView10.Rows(0).Cells(colname).Value
                            End If
                        End With
                    Catch
                        ' An empty grid or a missing column lands here. The seed becomes the
                        ' number 0, which the first non-empty value read below replaces.
                        MaxS = 0
                    End Try
                    '-------------------------------------
                    Dim MinS = Nothing
                    ' The minimum seed reads the same cell again rather than copying MaxS, so both
                    ' seeds start equal and both are overwritten by the first non-empty value.
                    Try
                        With TabControl1
                            If .SelectedTab.Name = "TabPage_Rule1" Then
                                MinS = DataGridView1.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule2" Then
                                MinS = DataGridView2.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule3" Then
                                MinS = DataGridView3.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule4" Then
                                MinS = DataGridView4.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule5" Then
                                MinS = DataGridView5.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule6" Then
                                MinS = DataGridView6.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule7" Then
                                MinS = DataGridView7.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule8" Then
                                MinS = DataGridView8.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule9" Then
                                MinS = DataGridView9.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule10" Then
                                MinS = DataGridView10.Rows(0).Cells(colname).Value
                            End If
                        End With
                    Catch
                        MinS = 0
                    End Try
                    '-------------------------------------
                    Dim lastRow As Integer = DataGridView1.RowCount - 1
                    ' lastRow starts from DataGridView1 and each matching tab overrides it, so a
                    ' tab name outside the ten leaves the loop bounded by DataGridView1's rows.
                    ' For an empty grid RowCount - 1 is -1 and the loop body never runs.
                    With TabControl1
                        If .SelectedTab.Name = "TabPage_Rule2" Then lastRow = DataGridView2.RowCount - 1
                        If .SelectedTab.Name = "TabPage_Rule3" Then lastRow = DataGridView3.RowCount - 1
                        If .SelectedTab.Name = "TabPage_Rule4" Then lastRow = DataGridView4.RowCount - 1
                        If .SelectedTab.Name = "TabPage_Rule5" Then lastRow = DataGridView5.RowCount - 1
                        If .SelectedTab.Name = "TabPage_Rule6" Then lastRow = DataGridView6.RowCount - 1
                        If .SelectedTab.Name = "TabPage_Rule7" Then lastRow = DataGridView7.RowCount - 1
                        If .SelectedTab.Name = "TabPage_Rule8" Then lastRow = DataGridView8.RowCount - 1
                        If .SelectedTab.Name = "TabPage_Rule9" Then lastRow = DataGridView9.RowCount - 1
                        If .SelectedTab.Name = "TabPage_Rule10" Then lastRow = DataGridView10.RowCount - 1
                    End With
                    ' Walks rows 0 to lastRow inclusive. A row is non-empty when its value's text
                    ' is not empty: a database null or an empty string gives empty text, and a
                    ' cell whose value is Nothing throws on ToString and lands in the Catch.
                    For k = 0 To lastRow
                        '-------------------------------------
                        Dim value = Nothing
                        ' value1 is the 0 or 1 added to countNotNull for this row, and it also
                        ' decides whether the row takes part in the maximum and minimum.
                        Dim value1 = Nothing
                        Try
                            With TabControl1
                                If .SelectedTab.Name = "TabPage_Rule1" Then
                                    ' The same row index is used on whichever grid the tab
                                    ' selects. If the tab name matches none of the ten, value
                                    ' stays Nothing, its ToString throws, and the row counts as
                                    ' empty.
                                    value = DataGridView1.Rows(k).Cells(colname).Value
                                ElseIf .SelectedTab.Name = "TabPage_Rule2" Then
                                    value = DataGridView2.Rows(k).Cells(colname).Value
                                ElseIf .SelectedTab.Name = "TabPage_Rule3" Then
                                    value = DataGridView3.Rows(k).Cells(colname).Value
                                ElseIf .SelectedTab.Name = "TabPage_Rule4" Then
                                    value = DataGridView4.Rows(k).Cells(colname).Value
                                ElseIf .SelectedTab.Name = "TabPage_Rule5" Then
                                    value = DataGridView5.Rows(k).Cells(colname).Value
                                ElseIf .SelectedTab.Name = "TabPage_Rule6" Then
                                    value = DataGridView6.Rows(k).Cells(colname).Value
                                ElseIf .SelectedTab.Name = "TabPage_Rule7" Then
                                    value = DataGridView7.Rows(k).Cells(colname).Value
                                ElseIf .SelectedTab.Name = "TabPage_Rule8" Then
                                    value = DataGridView8.Rows(k).Cells(colname).Value
                                ElseIf .SelectedTab.Name = "TabPage_Rule9" Then
                                    value = DataGridView9.Rows(k).Cells(colname).Value
                                ElseIf .SelectedTab.Name = "TabPage_Rule10" Then
                                    value = DataGridView10.Rows(k).Cells(colname).Value
                                End If
                            End With
                            '-------------------------------------
                            If value.ToString = vbNullString Then
                                value1 = 0
                            Else
                                value1 = 1
                            End If
                        Catch ex As Exception
                            ' After a failed read, value is the number 0. It is left out of the
                            ' maximum and minimum comparisons below.
                            value = 0
                            value1 = 0
                        End Try
                        '-------------------------------------
                        countNotNull = countNotNull + value1
                        '-------------------------------------
                        If value1 = 1 Then
                            ' MaxS is kept only when it sorts above the new text; on a tie or a
                            ' larger value it is replaced. Under Option Compare Text the
                            ' comparison ignores case, so for "apple", "Banana" and "cherry" the
                            ' maximum is "cherry". Numbers are compared as text, character by
                            ' character, so "9" sorts above "10". While countNotNull is 1 the
                            ' condition is false, so the first non-empty value is taken whatever
                            ' the seed was.
                            If countNotNull > 1 AndAlso MaxS.ToString > value.ToString Then
                            Else
                                ' From here on MaxS is a String, whatever type the cell held.
                                MaxS = value.ToString
                            End If
                            '-------------------------------------
                            If countNotNull > 1 AndAlso MinS.ToString < value.ToString Then
                            Else
                                ' The minimum uses the same case-insensitive order. Empty cells are
                                ' not compared, and the first non-empty value replaces both seeds.
                                MinS = value.ToString
                            End If
                        Else

                        End If
                        '-------------------------------------
                    Next
                    '-------------------------------------
                    With TabControl1
                        ' Empty cells are counted as total rows minus non-empty rows, with
                        ' countNotNull turned into text and back to a number by the subtraction.
                        ' Example: a grid of 10 rows with 7 non-empty cells gives countNull = 3.
                        ' Rows.Count equals the RowCount the loop used, so both figures cover the
                        ' same rows. If no tab name matches, countNull stays 0.
                        If .SelectedTab.Name = "TabPage_Rule1" Then
                            countNull = DataGridView1.Rows.Count - countNotNull.ToString
                        ElseIf .SelectedTab.Name = "TabPage_Rule2" Then
                            countNull = DataGridView2.Rows.Count - countNotNull.ToString
                        ElseIf .SelectedTab.Name = "TabPage_Rule3" Then
                            countNull = DataGridView3.Rows.Count - countNotNull.ToString
                        ElseIf .SelectedTab.Name = "TabPage_Rule4" Then
                            countNull = DataGridView4.Rows.Count - countNotNull.ToString
                        ElseIf .SelectedTab.Name = "TabPage_Rule5" Then
                            countNull = DataGridView5.Rows.Count - countNotNull.ToString
                        ElseIf .SelectedTab.Name = "TabPage_Rule6" Then
                            countNull = DataGridView6.Rows.Count - countNotNull.ToString
                        ElseIf .SelectedTab.Name = "TabPage_Rule7" Then
                            countNull = DataGridView7.Rows.Count - countNotNull.ToString
                        ElseIf .SelectedTab.Name = "TabPage_Rule8" Then
                            countNull = DataGridView8.Rows.Count - countNotNull.ToString
                        ElseIf .SelectedTab.Name = "TabPage_Rule9" Then
                            countNull = DataGridView9.Rows.Count - countNotNull.ToString
                        ElseIf .SelectedTab.Name = "TabPage_Rule10" Then
                            countNull = DataGridView10.Rows.Count - countNotNull.ToString
                        End If
                    End With
                    '-------------------------------------
                    lblStat.Text = "Count Of Null Values:   " & countNull.ToString("#,#") & "                             Count of Non-Null Values:   " & countNotNull.ToString("#,#") & "                          Maximum Value:  " & MaxS.ToString & "            Minimum Value:     " & MinS.ToString & ""
                    ' Visible is set only after the text is built, so a failed run leaves the
                    ' label's visibility as it was.
                    lblStat.Visible = True
                    '-------------------------------------
                Catch

                End Try
                '................................................Type Number
            Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
100:            '-------------------------------------
                ' The label is cleared before the work starts, so any exception swallowed by the
                ' Catch below leaves it empty rather than showing figures from an earlier call.
                lblStat.Text = Nothing
                '-------------------------------------
                Try
                    ' The first cell seeds both MaxValue and MinValue. Assigning the cell's value
                    ' to a Double converts it by Visual Basic's rules: text such as "12.5"
                    ' converts under the current culture, while a database null throws and the
                    ' first number read below replaces the seed.
                    Try
                        '-------------------------------------
                        With TabControl1
                            ' Row 0 comes round again in the loop with the same conversion, so a
                            ' seed taken from it cannot push the bounds past the real data.
                            ' Example: a seed of 5 from row 0 is matched again at row 0 and is
                            ' replaced only by larger or smaller later values.
                            If .SelectedTab.Name = "TabPage_Rule1" Then
                                MaxValue = DataGridView1.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule2" Then
                                MaxValue = DataGridView2.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule3" Then
                                MaxValue = DataGridView3.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule4" Then
                                MaxValue = DataGridView4.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule5" Then
                                MaxValue = DataGridView5.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule6" Then
                                MaxValue = DataGridView6.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule7" Then
                                MaxValue = DataGridView7.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule8" Then
                                MaxValue = DataGridView8.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule9" Then
                                MaxValue = DataGridView9.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule10" Then
                                MaxValue = DataGridView10.Rows(0).Cells(colname).Value
                            End If
                        End With
                        '-------------------------------------
                    Catch
                        ' The fallback seeds lie outside every value, so the first number read
                        ' below replaces them.
                        MaxValue = Double.MinValue
                    End Try
                    '-------------------------------------
                    Try
                        '-------------------------------------
                        With TabControl1
                            ' The minimum seed converts the same cell in the same way, so it
                            ' succeeds or fails together with the MaxValue seed.
                            If .SelectedTab.Name = "TabPage_Rule1" Then
                                MinValue = DataGridView1.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule2" Then
                                MinValue = DataGridView2.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule3" Then
                                MinValue = DataGridView3.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule4" Then
                                MinValue = DataGridView4.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule5" Then
                                MinValue = DataGridView5.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule6" Then
                                MinValue = DataGridView6.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule7" Then
                                MinValue = DataGridView7.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule8" Then
                                MinValue = DataGridView8.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule9" Then
                                MinValue = DataGridView9.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule10" Then
                                MinValue = DataGridView10.Rows(0).Cells(colname).Value
                            End If
                        End With
                        '-------------------------------------
                    Catch
                        MinValue = Double.MaxValue
                    End Try
                    '-------------------------------------
HERE10:
                    ' The numeric loop is written out once per tab, and the copies differ only in
                    ' the grid they read. Only the copy for the selected tab runs; if the name
                    ' matches none of them, no row is read and countRecords stays 0.
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        ' value is declared outside the loop, so it still holds the previous row's
                        ' number on the next pass; every successful read overwrites it before it
                        ' is used.
                        Dim value As Double
                        '................................................
                        For row As Integer = 0 To DataGridView1.RowCount - 1
                            '-------------------------------------
                            Try
                                ' A cell that cannot convert to Double, such as a database null or
                                ' non-numeric text, throws here. The Catch skips the row, leaving it out
                                ' of Sum and Count.
                                value = DataGridView1.Rows(row).Cells(colname).Value
                                NoNullValue = 1
                            Catch ex As Exception
                                ' A failed row is skipped, so it does not enter the maximum and minimum
                                ' comparisons.
                                value = 0
                                NoNullValue = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            sum1 = sum1 + value
                            ' Example: cells 5, DBNull, 12 and 3 give sum1 = 20 and countRecords =
                            ' 3; the DBNull row never reaches these lines.
                            countRecords = countRecords + NoNullValue
                            '-------------------------------------
                            If MaxValue <= value Then
                                ' Using <= means an equal value replaces MaxValue with the same
                                ' number, which changes nothing. In the example, the seed of 5
                                ' rises to 12 at the third row.
                                MaxValue = value
                            End If
                            '-------------------------------------
                            If MinValue >= value Then
                                ' In the same example MinValue falls from the seed of 5 to 3 at
                                ' the last row.
                                MinValue = value
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        Dim value As Double
                        '................................................
                        For row As Integer = 0 To DataGridView2.RowCount - 1
                            '-------------------------------------
                            Try
                                ' An empty string in a cell cannot convert to Double, so it throws
                                ' and is skipped just like a database null. The totals from this
                                ' copy go into the same sum1 and countRecords as every other copy.
                                value = DataGridView2.Rows(row).Cells(colname).Value
                                NoNullValue = 1
                            Catch ex As Exception
                                value = 0
                                NoNullValue = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            sum1 = sum1 + value
                            countRecords = countRecords + NoNullValue
                            '-------------------------------------
                            If MaxValue <= value Then
                                MaxValue = value
                            End If
                            '-------------------------------------
                            If MinValue >= value Then
                                MinValue = value
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        Dim value As Double
                        '................................................
                        For row As Integer = 0 To DataGridView3.RowCount - 1
                            '-------------------------------------
                            Try
                                ' A cell whose value is Nothing converts to 0 without throwing.
                                ' Unlike a database null it is counted, added as zero, and can
                                ' become MinValue or MaxValue.
                                value = DataGridView3.Rows(row).Cells(colname).Value
                                NoNullValue = 1
                            Catch ex As Exception
                                value = 0
                                NoNullValue = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            sum1 = sum1 + value
                            countRecords = countRecords + NoNullValue
                            '-------------------------------------
                            If MaxValue <= value Then
                                MaxValue = value
                            End If
                            '-------------------------------------
                            If MinValue >= value Then
                                MinValue = value
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        Dim value As Double
                        '................................................
                        For row As Integer = 0 To DataGridView4.RowCount - 1
                            '-------------------------------------
                            Try
                                ' Decimal and integer cells are converted to Double here, so sum1,
                                ' the bounds and the quotient behind the average are all Double
                                ' arithmetic.
                                value = DataGridView4.Rows(row).Cells(colname).Value
                                NoNullValue = 1
                            Catch ex As Exception
                                value = 0
                                NoNullValue = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            sum1 = sum1 + value
                            countRecords = countRecords + NoNullValue
                            '-------------------------------------
                            If MaxValue <= value Then
                                MaxValue = value
                            End If
                            '-------------------------------------
                            If MinValue >= value Then
                                MinValue = value
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        Dim value As Double
                        '................................................
                        For row As Integer = 0 To DataGridView5.RowCount - 1
                            '-------------------------------------
                            Try
                                ' Text cells convert only if they read as a number under the
                                ' current culture. Text such as "n/a" throws, and the row is
                                ' skipped without touching the totals.
                                value = DataGridView5.Rows(row).Cells(colname).Value
                                NoNullValue = 1
                            Catch ex As Exception
                                value = 0
                                NoNullValue = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            sum1 = sum1 + value
                            countRecords = countRecords + NoNullValue
                            '-------------------------------------
                            If MaxValue <= value Then
                                MaxValue = value
                            End If
                            '-------------------------------------
                            If MinValue >= value Then
                                MinValue = value
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        Dim value As Double
                        '................................................
                        For row As Integer = 0 To DataGridView6.RowCount - 1
                            '-------------------------------------
                            Try
                                ' Since skipped rows add nothing to countRecords, the average
                                ' below is taken over converted rows only. Example: 10 rows where
                                ' 4 fail leave countRecords = 6.
                                value = DataGridView6.Rows(row).Cells(colname).Value
                                NoNullValue = 1
                            Catch ex As Exception
                                value = 0
                                NoNullValue = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            sum1 = sum1 + value
                            countRecords = countRecords + NoNullValue
                            '-------------------------------------
                            If MaxValue <= value Then
                                MaxValue = value
                            End If
                            '-------------------------------------
                            If MinValue >= value Then
                                MinValue = value
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        Dim value As Double
                        '................................................
                        For row As Integer = 0 To DataGridView7.RowCount - 1
                            '-------------------------------------
                            Try
                                ' With no rows the loop body never runs, countRecords stays 0, and
                                ' the average step below throws, which leaves the label empty.
                                value = DataGridView7.Rows(row).Cells(colname).Value
                                NoNullValue = 1
                            Catch ex As Exception
                                value = 0
                                NoNullValue = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            sum1 = sum1 + value
                            countRecords = countRecords + NoNullValue
                            '-------------------------------------
                            If MaxValue <= value Then
                                MaxValue = value
                            End If
                            '-------------------------------------
                            If MinValue >= value Then
                                MinValue = value
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        Dim value As Double
                        '................................................
                        For row As Integer = 0 To DataGridView8.RowCount - 1
                            '-------------------------------------
                            Try
                                ' Negative numbers follow the same comparisons: for cells -4 and
                                ' -9 the loop ends with MaxValue = -4 and MinValue = -9.
                                value = DataGridView8.Rows(row).Cells(colname).Value
                                NoNullValue = 1
                            Catch ex As Exception
                                value = 0
                                NoNullValue = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            sum1 = sum1 + value
                            countRecords = countRecords + NoNullValue
                            '-------------------------------------
                            If MaxValue <= value Then
                                MaxValue = value
                            End If
                            '-------------------------------------
                            If MinValue >= value Then
                                MinValue = value
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        Dim value As Double
                        '................................................
                        For row As Integer = 0 To DataGridView9.RowCount - 1
                            '-------------------------------------
                            Try
                                ' Continue For skips the rest of the row, so a failed cell never
                                ' changes sum1, countRecords or the bounds, whatever they held
                                ' before.
                                value = DataGridView9.Rows(row).Cells(colname).Value
                                NoNullValue = 1
                            Catch ex As Exception
                                value = 0
                                NoNullValue = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            sum1 = sum1 + value
                            countRecords = countRecords + NoNullValue
                            '-------------------------------------
                            If MaxValue <= value Then
                                MaxValue = value
                            End If
                            '-------------------------------------
                            If MinValue >= value Then
                                MinValue = value
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        Dim value As Double
                        '................................................
                        For row As Integer = 0 To DataGridView10.RowCount - 1
                            '-------------------------------------
                            Try
                                ' This is the last copy. A selected tab named outside
                                ' TabPage_Rule1 to TabPage_Rule10 reaches the end of the If with
                                ' none of them run.
                                value = DataGridView10.Rows(row).Cells(colname).Value
                                NoNullValue = 1
                            Catch ex As Exception
                                value = 0
                                NoNullValue = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            sum1 = sum1 + value
                            countRecords = countRecords + NoNullValue
                            '-------------------------------------
                            If MaxValue <= value Then
                                MaxValue = value
                            End If
                            '-------------------------------------
                            If MinValue >= value Then
                                MinValue = value
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------
                    End If
                    '-------------------------------------
                    davg = sum1 / countRecords
                    ' Math.Round on a Decimal rounds a midpoint to the even digit: 2.345 becomes
                    ' 2.34 and 2.355 becomes 2.36.
                    davg = Math.Round(davg, 2)
                    ' String.Contains is a case-sensitive search that Option Compare Text does not
                    ' affect, so the column name must hold PercentageOf in exactly that casing.
                    ' The sum is rounded after the average is taken, so davg still uses the
                    ' unrounded total. Math.Round on a Double rounds halves to even, so 99.5
                    ' becomes 100 and 100.5 also becomes 100.
                    If colname.Contains("PercentageOf") Then
                        sum1 = Math.Round(sum1)
                    End If
                    '-------------------------------------
                    lblStat.Text = "                             Count: " & countRecords.ToString("#,#") & "             Sum: " & sum1.ToString("#,#") & "             Max: " & MaxValue.ToString("#,#") & "            Min: " & MinValue.ToString("#,#") & "            Avg: " & davg.ToString("#,0.##")
                    lblStat.Visible = True
                    '-------------------------------------
                Catch

                End Try
                '................................................
            Case "D", "System.DateTime", "System.TimeSpan"
                '-------------------------------------
                lblStat.Text = Nothing
                '-------------------------------------
                Try
                    ' The date branch seeds MinValueD and MaxValueD from the first cell. The
                    ' minimum seed converts the cell's text to a Date using string-to-date
                    ' conversion under the current culture. The maximum seed converts the value
                    ' itself. A database null fails both, and the first date read below replaces each
                    ' seed.
                    Try
                        '-------------------------------------
                        With TabControl1
                            ' If the selected tab name matches none of the ten, neither seed is
                            ' assigned and no loop below runs. The zero-count step before the
                            ' label then puts Today in both bounds.
                            If .SelectedTab.Name = "TabPage_Rule1" Then
                                MinValueD = DataGridView1.Rows(0).Cells(colname).Value.ToString
                            ElseIf .SelectedTab.Name = "TabPage_Rule2" Then
                                MinValueD = DataGridView2.Rows(0).Cells(colname).Value.ToString
                            ElseIf .SelectedTab.Name = "TabPage_Rule3" Then
                                MinValueD = DataGridView3.Rows(0).Cells(colname).Value.ToString
                            ElseIf .SelectedTab.Name = "TabPage_Rule4" Then
                                MinValueD = DataGridView4.Rows(0).Cells(colname).Value.ToString
                            ElseIf .SelectedTab.Name = "TabPage_Rule5" Then
                                MinValueD = DataGridView5.Rows(0).Cells(colname).Value.ToString
                            ElseIf .SelectedTab.Name = "TabPage_Rule6" Then
                                MinValueD = DataGridView6.Rows(0).Cells(colname).Value.ToString
                            ElseIf .SelectedTab.Name = "TabPage_Rule7" Then
                                MinValueD = DataGridView7.Rows(0).Cells(colname).Value.ToString
                            ElseIf .SelectedTab.Name = "TabPage_Rule8" Then
                                MinValueD = DataGridView8.Rows(0).Cells(colname).Value.ToString
                            ElseIf .SelectedTab.Name = "TabPage_Rule9" Then
                                MinValueD = DataGridView9.Rows(0).Cells(colname).Value.ToString
                            ElseIf .SelectedTab.Name = "TabPage_Rule10" Then
                                MinValueD = DataGridView10.Rows(0).Cells(colname).Value.ToString
                            End If
                        End With
                        '-------------------------------------
                    Catch
                        ' If the first cell cannot be read, the bounds start at the far ends of the
                        ' date range, so the first date read below replaces them.
                        MinValueD = Date.MaxValue
                    End Try
                    '-------------------------------------
                    Try
                        '-------------------------------------
                        With TabControl1
                            ' Row 0 is read again by the loop and compared against these seeds, so
                            ' seeding from it cannot move the bounds past the real data.
                            If .SelectedTab.Name = "TabPage_Rule1" Then
                                MaxValueD = DataGridView1.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule2" Then
                                MaxValueD = DataGridView2.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule3" Then
                                MaxValueD = DataGridView3.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule4" Then
                                MaxValueD = DataGridView4.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule5" Then
                                MaxValueD = DataGridView5.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule6" Then
                                MaxValueD = DataGridView6.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule7" Then
                                MaxValueD = DataGridView7.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule8" Then
                                MaxValueD = DataGridView8.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule9" Then
                                MaxValueD = DataGridView9.Rows(0).Cells(colname).Value
                            ElseIf .SelectedTab.Name = "TabPage_Rule10" Then
                                MaxValueD = DataGridView10.Rows(0).Cells(colname).Value
                            End If
                        End With
                        '-------------------------------------
                    Catch
                        MaxValueD = Date.MinValue
                    End Try
                    '-------------------------------------
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        '-------------------------------------------
                        For row As Integer = 0 To DataGridView1.RowCount - 1
                            '-------------------------------------
                            Dim datevalue As Date
                            ' Per-row 0 or 1. Because the Catch leaves the iteration, only the
                            ' value 1 ever reaches countRecords.
                            Dim countrecoards As Double
                            Try
                                ' A database null, or any value that does not convert to Date,
                                ' throws here and the Catch skips the row. A TimeSpan cell
                                ' does not convert to Date, so it takes this path.
                                datevalue = DataGridView1.Rows(row).Cells(colname).Value
                                countrecoards = 1
                            Catch ex As Exception
                                ' A failed row is skipped: it is left out of Count, the month counters
                                ' and Min and Max.
                                datevalue = Today
                                countrecoards = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            If datevalue.Month = 1 Then
                                ' Months are found by the date's month number, so the twelve
                                ' counters fill under any culture, and each date goes to one
                                ' counter.
                                Jan += 1    'هاي إنو يشمل من فهرس 1 - 12
                            ElseIf datevalue.Month = 2 Then
                                ' The label prints Feg under Feb, and Avr, below, under April.
                                Feg += 1
                            ElseIf datevalue.Month = 3 Then
                                Mar += 1
                            ElseIf datevalue.Month = 4 Then
                                Avr += 1
                            ElseIf datevalue.Month = 5 Then
                                May += 1
                            ElseIf datevalue.Month = 6 Then
                                Jun += 1
                            ElseIf datevalue.Month = 7 Then
                                Jul += 1
                            ElseIf datevalue.Month = 8 Then
                                Aug += 1
                            ElseIf datevalue.Month = 9 Then
                                Sep += 1
                            ElseIf datevalue.Month = 10 Then
                                Oct += 1
                            ElseIf datevalue.Month = 11 Then
                                Nov += 1
                            ElseIf datevalue.Month = 12 Then
                                Dec += 1
                            End If
                            '-------------------------------------
                            countRecords = countRecords + countrecoards
                            '-------------------------------------
                            If DateDiff(DateInterval.Day, MinValueD, datevalue) <= 0 Then
                                ' DateDiff with DateInterval.Day gives the whole days from
                                ' MinValueD to datevalue. Zero or less means the row is on the
                                ' same day or earlier, so on a tie the later row wins. Example:
                                ' with a row-0 seed, a row two days before it and a row five days
                                ' after it, MinValueD ends at the row two days before.
                                MinValueD = datevalue
                            End If
                            ' Mirror test for the latest date: zero or more days after MaxValueD
                            ' replaces it. In the example, MaxValueD ends at the row five days
                            ' after the seed.
                            If DateDiff(DateInterval.Day, MaxValueD, datevalue) >= 0 Then
                                MaxValueD = datevalue
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        '-------------------------------------------
                        For row As Integer = 0 To DataGridView2.RowCount - 1
                            '-------------------------------------
                            Dim datevalue As Date
                            Dim countrecoards As Double
                            Try
                                ' Text cells convert through Visual Basic's string-to-date rules
                                ' under the current culture; text that does not read as a date
                                ' throws and the row is skipped.
                                datevalue = DataGridView2.Rows(row).Cells(colname).Value
                                countrecoards = 1
                            Catch ex As Exception
                                datevalue = Today
                                countrecoards = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            If datevalue.Month = 1 Then
                                Jan += 1    'هاي إنو يشمل من فهرس 1 - 12
                            ElseIf datevalue.Month = 2 Then
                                Feg += 1
                            ElseIf datevalue.Month = 3 Then
                                Mar += 1
                            ElseIf datevalue.Month = 4 Then
                                Avr += 1
                            ElseIf datevalue.Month = 5 Then
                                May += 1
                            ElseIf datevalue.Month = 6 Then
                                Jun += 1
                            ElseIf datevalue.Month = 7 Then
                                Jul += 1
                            ElseIf datevalue.Month = 8 Then
                                Aug += 1
                            ElseIf datevalue.Month = 9 Then
                                Sep += 1
                            ElseIf datevalue.Month = 10 Then
                                Oct += 1
                            ElseIf datevalue.Month = 11 Then
                                Nov += 1
                            ElseIf datevalue.Month = 12 Then
                                Dec += 1
                            End If
                            '-------------------------------------
                            countRecords = countRecords + countrecoards
                            '-------------------------------------
                            If DateDiff(DateInterval.Day, MinValueD, datevalue) <= 0 Then
                                MinValueD = datevalue
                            End If
                            If DateDiff(DateInterval.Day, MaxValueD, datevalue) >= 0 Then
                                MaxValueD = datevalue
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        '-------------------------------------------
                        For row As Integer = 0 To DataGridView3.RowCount - 1
                            '-------------------------------------
                            Dim datevalue As Date
                            Dim countrecoards As Double
                            Try
                                ' A cell whose value is Nothing converts to the default Date
                                ' without throwing. It is counted, adds to Jan, and can become
                                ' MinValueD.
                                datevalue = DataGridView3.Rows(row).Cells(colname).Value
                                countrecoards = 1
                            Catch ex As Exception
                                datevalue = Today
                                countrecoards = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            If datevalue.Month = 1 Then
                                Jan += 1    'هاي إنو يشمل من فهرس 1 - 12
                            ElseIf datevalue.Month = 2 Then
                                Feg += 1
                            ElseIf datevalue.Month = 3 Then
                                Mar += 1
                            ElseIf datevalue.Month = 4 Then
                                Avr += 1
                            ElseIf datevalue.Month = 5 Then
                                May += 1
                            ElseIf datevalue.Month = 6 Then
                                Jun += 1
                            ElseIf datevalue.Month = 7 Then
                                Jul += 1
                            ElseIf datevalue.Month = 8 Then
                                Aug += 1
                            ElseIf datevalue.Month = 9 Then
                                Sep += 1
                            ElseIf datevalue.Month = 10 Then
                                Oct += 1
                            ElseIf datevalue.Month = 11 Then
                                Nov += 1
                            ElseIf datevalue.Month = 12 Then
                                Dec += 1
                            End If
                            '-------------------------------------
                            countRecords = countRecords + countrecoards
                            '-------------------------------------
                            If DateDiff(DateInterval.Day, MinValueD, datevalue) <= 0 Then
                                MinValueD = datevalue
                            End If
                            If DateDiff(DateInterval.Day, MaxValueD, datevalue) >= 0 Then
                                MaxValueD = datevalue
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        '-------------------------------------------
                        For row As Integer = 0 To DataGridView4.RowCount - 1
                            '-------------------------------------
                            Dim datevalue As Date
                            Dim countrecoards As Double
                            Try
                                ' Only rows that converted add to countRecords, so the count shown
                                ' can be smaller than the grid's row count.
                                datevalue = DataGridView4.Rows(row).Cells(colname).Value
                                countrecoards = 1
                            Catch ex As Exception
                                datevalue = Today
                                countrecoards = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            If datevalue.Month = 1 Then
                                Jan += 1    'هاي إنو يشمل من فهرس 1 - 12
                            ElseIf datevalue.Month = 2 Then
                                Feg += 1
                            ElseIf datevalue.Month = 3 Then
                                Mar += 1
                            ElseIf datevalue.Month = 4 Then
                                Avr += 1
                            ElseIf datevalue.Month = 5 Then
                                May += 1
                            ElseIf datevalue.Month = 6 Then
                                Jun += 1
                            ElseIf datevalue.Month = 7 Then
                                Jul += 1
                            ElseIf datevalue.Month = 8 Then
                                Aug += 1
                            ElseIf datevalue.Month = 9 Then
                                Sep += 1
                            ElseIf datevalue.Month = 10 Then
                                Oct += 1
                            ElseIf datevalue.Month = 11 Then
                                Nov += 1
                            ElseIf datevalue.Month = 12 Then
                                Dec += 1
                            End If
                            '-------------------------------------
                            countRecords = countRecords + countrecoards
                            '-------------------------------------
                            If DateDiff(DateInterval.Day, MinValueD, datevalue) <= 0 Then
                                MinValueD = datevalue
                            End If
                            If DateDiff(DateInterval.Day, MaxValueD, datevalue) >= 0 Then
                                MaxValueD = datevalue
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        '-------------------------------------------
                        For row As Integer = 0 To DataGridView5.RowCount - 1
                            '-------------------------------------
                            Dim datevalue As Date
                            Dim countrecoards As Double
                            Try
                                ' The comparisons below work in whole days, so values less than a
                                ' day apart count as a tie and the row read later becomes the
                                ' bound.
                                datevalue = DataGridView5.Rows(row).Cells(colname).Value
                                countrecoards = 1
                            Catch ex As Exception
                                datevalue = Today
                                countrecoards = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            If datevalue.Month = 1 Then
                                Jan += 1    'هاي إنو يشمل من فهرس 1 - 12
                            ElseIf datevalue.Month = 2 Then
                                Feg += 1
                            ElseIf datevalue.Month = 3 Then
                                Mar += 1
                            ElseIf datevalue.Month = 4 Then
                                Avr += 1
                            ElseIf datevalue.Month = 5 Then
                                May += 1
                            ElseIf datevalue.Month = 6 Then
                                Jun += 1
                            ElseIf datevalue.Month = 7 Then
                                Jul += 1
                            ElseIf datevalue.Month = 8 Then
                                Aug += 1
                            ElseIf datevalue.Month = 9 Then
                                Sep += 1
                            ElseIf datevalue.Month = 10 Then
                                Oct += 1
                            ElseIf datevalue.Month = 11 Then
                                Nov += 1
                            ElseIf datevalue.Month = 12 Then
                                Dec += 1
                            End If
                            '-------------------------------------
                            countRecords = countRecords + countrecoards
                            '-------------------------------------
                            If DateDiff(DateInterval.Day, MinValueD, datevalue) <= 0 Then
                                MinValueD = datevalue
                            End If
                            If DateDiff(DateInterval.Day, MaxValueD, datevalue) >= 0 Then
                                MaxValueD = datevalue
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        '-------------------------------------------
                        For row As Integer = 0 To DataGridView6.RowCount - 1
                            '-------------------------------------
                            Dim datevalue As Date
                            Dim countrecoards As Double
                            Try
                                ' An empty grid gives no passes, so countRecords stays 0, and the
                                ' label shows Today for both bounds with a blank count.
                                datevalue = DataGridView6.Rows(row).Cells(colname).Value
                                countrecoards = 1
                            Catch ex As Exception
                                datevalue = Today
                                countrecoards = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            If datevalue.Month = 1 Then
                                Jan += 1    'هاي إنو يشمل من فهرس 1 - 12
                            ElseIf datevalue.Month = 2 Then
                                Feg += 1
                            ElseIf datevalue.Month = 3 Then
                                Mar += 1
                            ElseIf datevalue.Month = 4 Then
                                Avr += 1
                            ElseIf datevalue.Month = 5 Then
                                May += 1
                            ElseIf datevalue.Month = 6 Then
                                Jun += 1
                            ElseIf datevalue.Month = 7 Then
                                Jul += 1
                            ElseIf datevalue.Month = 8 Then
                                Aug += 1
                            ElseIf datevalue.Month = 9 Then
                                Sep += 1
                            ElseIf datevalue.Month = 10 Then
                                Oct += 1
                            ElseIf datevalue.Month = 11 Then
                                Nov += 1
                            ElseIf datevalue.Month = 12 Then
                                Dec += 1
                            End If
                            '-------------------------------------
                            countRecords = countRecords + countrecoards
                            '-------------------------------------
                            If DateDiff(DateInterval.Day, MinValueD, datevalue) <= 0 Then
                                MinValueD = datevalue
                            End If
                            If DateDiff(DateInterval.Day, MaxValueD, datevalue) >= 0 Then
                                MaxValueD = datevalue
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        '-------------------------------------------
                        For row As Integer = 0 To DataGridView7.RowCount - 1
                            '-------------------------------------
                            Dim datevalue As Date
                            Dim countrecoards As Double
                            Try
                                ' Month is always 1 to 12, so each counted row adds to exactly one
                                ' counter, and the twelve counters sum to countRecords.
                                datevalue = DataGridView7.Rows(row).Cells(colname).Value
                                countrecoards = 1
                            Catch ex As Exception
                                datevalue = Today
                                countrecoards = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            If datevalue.Month = 1 Then
                                Jan += 1    'هاي إنو يشمل من فهرس 1 - 12
                            ElseIf datevalue.Month = 2 Then
                                Feg += 1
                            ElseIf datevalue.Month = 3 Then
                                Mar += 1
                            ElseIf datevalue.Month = 4 Then
                                Avr += 1
                            ElseIf datevalue.Month = 5 Then
                                May += 1
                            ElseIf datevalue.Month = 6 Then
                                Jun += 1
                            ElseIf datevalue.Month = 7 Then
                                Jul += 1
                            ElseIf datevalue.Month = 8 Then
                                Aug += 1
                            ElseIf datevalue.Month = 9 Then
                                Sep += 1
                            ElseIf datevalue.Month = 10 Then
                                Oct += 1
                            ElseIf datevalue.Month = 11 Then
                                Nov += 1
                            ElseIf datevalue.Month = 12 Then
                                Dec += 1
                            End If
                            '-------------------------------------
                            countRecords = countRecords + countrecoards
                            '-------------------------------------
                            If DateDiff(DateInterval.Day, MinValueD, datevalue) <= 0 Then
                                MinValueD = datevalue
                            End If
                            If DateDiff(DateInterval.Day, MaxValueD, datevalue) >= 0 Then
                                MaxValueD = datevalue
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        '-------------------------------------------
                        For row As Integer = 0 To DataGridView8.RowCount - 1
                            '-------------------------------------
                            Dim datevalue As Date
                            Dim countrecoards As Double
                            Try
                                ' The counters ignore the year, so dates in the same month of
                                ' different years add to the same counter.
                                datevalue = DataGridView8.Rows(row).Cells(colname).Value
                                countrecoards = 1
                            Catch ex As Exception
                                datevalue = Today
                                countrecoards = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            If datevalue.Month = 1 Then
                                Jan += 1    'هاي إنو يشمل من فهرس 1 - 12
                            ElseIf datevalue.Month = 2 Then
                                Feg += 1
                            ElseIf datevalue.Month = 3 Then
                                Mar += 1
                            ElseIf datevalue.Month = 4 Then
                                Avr += 1
                            ElseIf datevalue.Month = 5 Then
                                May += 1
                            ElseIf datevalue.Month = 6 Then
                                Jun += 1
                            ElseIf datevalue.Month = 7 Then
                                Jul += 1
                            ElseIf datevalue.Month = 8 Then
                                Aug += 1
                            ElseIf datevalue.Month = 9 Then
                                Sep += 1
                            ElseIf datevalue.Month = 10 Then
                                Oct += 1
                            ElseIf datevalue.Month = 11 Then
                                Nov += 1
                            ElseIf datevalue.Month = 12 Then
                                Dec += 1
                            End If
                            '-------------------------------------
                            countRecords = countRecords + countrecoards
                            '-------------------------------------
                            If DateDiff(DateInterval.Day, MinValueD, datevalue) <= 0 Then
                                MinValueD = datevalue
                            End If
                            If DateDiff(DateInterval.Day, MaxValueD, datevalue) >= 0 Then
                                MaxValueD = datevalue
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        '-------------------------------------------
                        For row As Integer = 0 To DataGridView9.RowCount - 1
                            '-------------------------------------
                            Dim datevalue As Date
                            Dim countrecoards As Double
                            Try
                                ' With the fallback seeds Date.MaxValue and Date.MinValue,
                                ' DateDiff for any real date is far below or above zero, so the
                                ' first converted row replaces both. DateDiff returns a Long,
                                ' which holds that span.
                                datevalue = DataGridView9.Rows(row).Cells(colname).Value
                                countrecoards = 1
                            Catch ex As Exception
                                datevalue = Today
                                countrecoards = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            If datevalue.Month = 1 Then
                                Jan += 1    'هاي إنو يشمل من فهرس 1 - 12
                            ElseIf datevalue.Month = 2 Then
                                Feg += 1
                            ElseIf datevalue.Month = 3 Then
                                Mar += 1
                            ElseIf datevalue.Month = 4 Then
                                Avr += 1
                            ElseIf datevalue.Month = 5 Then
                                May += 1
                            ElseIf datevalue.Month = 6 Then
                                Jun += 1
                            ElseIf datevalue.Month = 7 Then
                                Jul += 1
                            ElseIf datevalue.Month = 8 Then
                                Aug += 1
                            ElseIf datevalue.Month = 9 Then
                                Sep += 1
                            ElseIf datevalue.Month = 10 Then
                                Oct += 1
                            ElseIf datevalue.Month = 11 Then
                                Nov += 1
                            ElseIf datevalue.Month = 12 Then
                                Dec += 1
                            End If
                            '-------------------------------------
                            countRecords = countRecords + countrecoards
                            '-------------------------------------
                            If DateDiff(DateInterval.Day, MinValueD, datevalue) <= 0 Then
                                MinValueD = datevalue
                            End If
                            If DateDiff(DateInterval.Day, MaxValueD, datevalue) >= 0 Then
                                MaxValueD = datevalue
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------------
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        '-------------------------------------------
                        For row As Integer = 0 To DataGridView10.RowCount - 1
                            '-------------------------------------
                            Dim datevalue As Date
                            Dim countrecoards As Double
                            Try
                                ' This is the last copy. As in the numeric branch, a tab name
                                ' outside the ten runs none of the loops.
                                datevalue = DataGridView10.Rows(row).Cells(colname).Value
                                countrecoards = 1
                            Catch ex As Exception
                                datevalue = Today
                                countrecoards = 0
                                Continue For
                            End Try
                            '-------------------------------------
                            If datevalue.Month = 1 Then
                                Jan += 1    'هاي إنو يشمل من فهرس 1 - 12
                            ElseIf datevalue.Month = 2 Then
                                Feg += 1
                            ElseIf datevalue.Month = 3 Then
                                Mar += 1
                            ElseIf datevalue.Month = 4 Then
                                Avr += 1
                            ElseIf datevalue.Month = 5 Then
                                May += 1
                            ElseIf datevalue.Month = 6 Then
                                Jun += 1
                            ElseIf datevalue.Month = 7 Then
                                Jul += 1
                            ElseIf datevalue.Month = 8 Then
                                Aug += 1
                            ElseIf datevalue.Month = 9 Then
                                Sep += 1
                            ElseIf datevalue.Month = 10 Then
                                Oct += 1
                            ElseIf datevalue.Month = 11 Then
                                Nov += 1
                            ElseIf datevalue.Month = 12 Then
                                Dec += 1
                            End If
                            '-------------------------------------
                            countRecords = countRecords + countrecoards
                            '-------------------------------------
                            If DateDiff(DateInterval.Day, MinValueD, datevalue) <= 0 Then
                                MinValueD = datevalue
                            End If
                            If DateDiff(DateInterval.Day, MaxValueD, datevalue) >= 0 Then
                                MaxValueD = datevalue
                            End If
                            '-------------------------------------
                        Next
                        '-------------------------------------------
                    End If
                    '-------------------------------------
                    If countRecords = 0 Then MinValueD = Today : MaxValueD = Today
                    ' In a single-line If, every colon-separated statement after Then belongs to
                    ' it, so both bounds become Today only when countRecords is 0. Dates print as
                    ' a two-digit day, the full month name in the current culture and a four-digit
                    ' year. The "#,#" format leaves the count, and any month with no dates, blank.
                    lblStat.Text = "     Count: " & countRecords.ToString("#,#") & "     Min: " & MinValueD.ToString("dd MMMM yyyy") & "        Max: " & MaxValueD.ToString("dd MMMM yyyy") & "    Populations in Jan: " & Jan.ToString("#,#") & "    Feb: " & Feg.ToString("#,#") & "    March: " & Mar.ToString("#,#") & "    April: " & Avr.ToString("#,#") & "    May: " & May.ToString("#,#") & "    June: " & Jun.ToString("#,#") & "    July: " & Jul.ToString("#,#") & "    August: " & Aug.ToString("#,#") & "    September: " & Sep.ToString("#,#") & "    October: " & Oct.ToString("#,#") & "    November: " & Nov.ToString("#,#") & "    December: " & Dec.ToString("#,#")
                    lblStat.Visible = True
                    '-------------------------------------
                Catch ex As Exception

                End Try
                '................................................
            Case Else
                ' Any Tag not listed above, including Nothing or an unrecognised type name, jumps
                ' to label 100 at the top of the numeric branch and is summarised as a number
                ' column.
                GoTo 100
        End Select
    End Sub


End Class
