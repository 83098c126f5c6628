' Sets how numbers are shown in ten result grids, DataGridView1 through DataGridView10, and makes
' every column of those grids unsortable. NumericSettings runs one identical block per grid, in
' order. For each column it sets the sort mode, then uses DecimalPlaces to choose zero, one or two
' decimals and ThouSep to choose a pattern with or without group separators. The pattern goes onto
' two columns picked from the grid's current column count, so a grid must already hold its columns
' when this runs. Only SortMode and DefaultCellStyle.Format are changed; no cell value is read or
' written.
Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports WINCER_Tab
Imports Wincer_HtmlTextEditor
Imports WINCER_GRD
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Imports System.Management
Imports Microsoft.Win32
Imports System.Security.AccessControl
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms.Ribbon
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports Newtonsoft.Json
Imports WinCer_PF

Partial Public Class Frm_ClusterAnalysisResult
    Inherits Form

#Region ""

    ''' <summary>
    ''' Numerical Setting
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean) 'deliberately using boolean for the thousands separator parameter

        ' The body runs once per column, so the two format assignments below repeat on every pass.
        ' Each pass writes the same two columns with the same pattern, so the outcome equals a
        ' single write. A grid with no columns never enters the body and gets neither a sort mode
        ' nor a format.
        For Each DG As DataGridViewColumn In Me.DataGridView1.Columns
            ' NotSortable stops header clicks from reordering rows, so rows stay in the order they
            ' were loaded. It is set on every column, whether or not that column gets a number
            ' format. It runs before the Select Case, so it holds even when no Case matches.
            DG.SortMode = DataGridViewColumnSortMode.NotSortable
            ' DecimalPlaces is a Single and each Case compares it numerically, so 2.0 matches Case
            ' 2. Values such as 3, -1 or 1.5 match no Case; this grid then only gets its sort
            ' mode, and its value columns keep whatever format they had before.
            Select Case DecimalPlaces
                ' Cases 0 and 1 pick the value columns by column count, as case 2 does, inside a
                ' Try. A grid with fewer than five columns keeps its old formats, and every later
                ' grid is still handled.
                Case 0  ' No decimals
                    ' Columns(index) throws ArgumentOutOfRangeException when the chosen index is
                    ' not below ColumnCount. The empty Catch hides that, so a short grid never
                    ' makes the method fail.
                    Try
                        ' False takes the plain pattern and True the pattern with commas; the part
                        ' after the decimal point is the same in both.
                        If ThouSep = False Then
                            ' The nested If maps the column count to the first value column: 7
                            ' gives 4, 6 gives 3, and every other count gives 2. Trace for a
                            ' six-column grid: ColumnCount = 7 is False, ColumnCount = 6 is True,
                            ' so the index is 3.
                            Me.DataGridView1.Columns(If(Me.DataGridView1.ColumnCount = 7, 4, If(Me.DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            ' The second value column is always two to the right of the first: 7
                            ' gives 6, 6 gives 5, and any other count gives 4. A five-column grid
                            ' therefore gets columns 2 and 4, and 4 is its last column.
                            Me.DataGridView1.Columns(If(Me.DataGridView1.ColumnCount = 7, 6, If(Me.DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' In a .NET custom format, commas between # placeholders only switch
                            ' grouping on. The group size and separator come from the formatting
                            ' culture's NumberFormatInfo, not from the 2-2-3 spacing written here.
                            ' Under en-US, 1234567 shows as 1,234,567.
                            Me.DataGridView1.Columns(If(Me.DataGridView1.ColumnCount = 7, 4, If(Me.DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            ' This is the same pattern as the first value column, so both columns
                            ' of a pair show the same decimals and the same grouping.
                            Me.DataGridView1.Columns(If(Me.DataGridView1.ColumnCount = 7, 6, If(Me.DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                ' Case 1 differs from Case 0 only in the pattern text; the column choice and the
                ' swallowed exception work the same way.
                Case 1  ' 1 decimal
                    Try
                        If ThouSep = False Then
                            ' The pattern has no 0 placeholder, so a zero integer part is dropped
                            ' and a zero value shows nothing. For example, 1234.56 becomes 1234.6,
                            ' 0.64 becomes .6, and 0 leaves the cell blank.
                            Me.DataGridView1.Columns(If(Me.DataGridView1.ColumnCount = 7, 4, If(Me.DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            Me.DataGridView1.Columns(If(Me.DataGridView1.ColumnCount = 7, 6, If(Me.DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' With grouping and one decimal, 98765.43 shows as 98,765.4 under
                            ' en-US. Grouping applies only to the integer part.
                            Me.DataGridView1.Columns(If(Me.DataGridView1.ColumnCount = 7, 4, If(Me.DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            Me.DataGridView1.Columns(If(Me.DataGridView1.ColumnCount = 7, 6, If(Me.DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try

                ' Here the column choice is written as explicit If branches rather than the inline
                ' If used in Cases 0 and 1. Both forms must pick the same indices; otherwise a
                ' grid's formatted columns would move when the number of decimals changes.
                Case 2  ' 2 decimals
                    ' As in cases 0 and 1, any exception here is swallowed, and the loop goes
                    ' on to the next column and the next grid. If the first assignment throws, the
                    ' second column of the pair is left with its old format.
                    Try
                        ' With seven columns the pattern goes on indexes 4 and 6. Columns 0 to 3
                        ' and column 5 keep their own formats.
                        If Me.DataGridView1.ColumnCount = 7 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                ' With two decimals, 3.14159 shows as 3.14 and 2.50 shows as 2.5,
                                ' because # drops a trailing zero. The nine # before the point do
                                ' not cap the width: 12345678901.5 still shows all eleven integer
                                ' digits.
                                Me.DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView1.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' Grouped with two decimals, 1234567.891 shows as 1,234,567.89
                                ' under en-US.
                                Me.DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView1.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf Me.DataGridView1.ColumnCount = 6 Then ' Homogeniety Test was performed
                            ' With six columns the pattern goes on indexes 3 and 5. That is the
                            ' same gap of two as the seven-column layout, shifted one place left.
                            If ThouSep = False Then
                                Me.DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView1.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView1.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            ' This branch is reached for any count other than 6 or 7, including
                            ' eight or more. In that case indexes 2 and 4 exist and are set
                            ' without error.
                            If ThouSep = False Then
                                Me.DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.##"
                                ' With three or four columns, index 2 exists but index 4 does not:
                                ' the line above succeeds and this one throws, so only column 2
                                ' takes the new pattern. With two columns or fewer, the line above
                                ' already throws and neither column changes.
                                Me.DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try


            End Select
        Next


        ' Same rules as DataGridView1.
        For Each DG As DataGridViewColumn In Me.DataGridView2.Columns
            ' Each grid's indices come from its own ColumnCount, so grids with different layouts
            ' get different target columns in one call. If DataGridView1 has seven columns and
            ' this grid five, the pattern lands on 4 and 6 there and on 2 and 4 here.
            DG.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0  ' No decimals
                    Try
                        If ThouSep = False Then
                            ' ColumnCount is read again on every evaluation of the If. Nothing in
                            ' this method adds or removes columns, so the chosen index stays the
                            ' same on every pass of the loop.
                            Me.DataGridView2.Columns(If(Me.DataGridView2.ColumnCount = 7, 4, If(Me.DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            Me.DataGridView2.Columns(If(Me.DataGridView2.ColumnCount = 7, 6, If(Me.DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            Me.DataGridView2.Columns(If(Me.DataGridView2.ColumnCount = 7, 4, If(Me.DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            Me.DataGridView2.Columns(If(Me.DataGridView2.ColumnCount = 7, 6, If(Me.DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1  ' 1 decimal
                    Try
                        ' ThouSep is tested inside every Case block on every pass. It is a
                        ' parameter and is never reassigned, so all ten grids show grouping, or
                        ' all show none, in a single call.
                        If ThouSep = False Then
                            Me.DataGridView2.Columns(If(Me.DataGridView2.ColumnCount = 7, 4, If(Me.DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            Me.DataGridView2.Columns(If(Me.DataGridView2.ColumnCount = 7, 6, If(Me.DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            Me.DataGridView2.Columns(If(Me.DataGridView2.ColumnCount = 7, 4, If(Me.DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            Me.DataGridView2.Columns(If(Me.DataGridView2.ColumnCount = 7, 6, If(Me.DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try

                Case 2  ' 2 decimals
                    Try
                        If Me.DataGridView2.ColumnCount = 7 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView2.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView2.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf Me.DataGridView2.ColumnCount = 6 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView2.Columns(3).DefaultCellStyle.Format = "#########.##"
                                ' For a six-column grid, index 5 is the last column, since the
                                ' indexes run from 0 to 5.
                                Me.DataGridView2.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' Grouped with two decimals on a six-column grid, columns 3 and 5
                                ' show 1000.05 as 1,000.05 under en-US.
                                Me.DataGridView2.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView2.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If ThouSep = False Then
                                Me.DataGridView2.Columns(2).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try


            End Select
        Next

        ' Same rules as DataGridView1.
        For Each DG As DataGridViewColumn In Me.DataGridView3.Columns
            DG.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                ' The pattern has no decimal point, so values round to whole numbers. Midpoints
                ' round away from zero, so 34.5 becomes 35 and 2.4 becomes 2. A value that rounds
                ' to 0 shows nothing.
                Case 0  ' No decimals
                    Try
                        If ThouSep = False Then
                            Me.DataGridView3.Columns(If(Me.DataGridView3.ColumnCount = 7, 4, If(Me.DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            Me.DataGridView3.Columns(If(Me.DataGridView3.ColumnCount = 7, 6, If(Me.DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' Grouped whole numbers: 1234567.8 is rounded and grouped to 1,234,568
                            ' under en-US.
                            Me.DataGridView3.Columns(If(Me.DataGridView3.ColumnCount = 7, 4, If(Me.DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            Me.DataGridView3.Columns(If(Me.DataGridView3.ColumnCount = 7, 6, If(Me.DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1  ' 1 decimal
                    Try
                        If ThouSep = False Then
                            Me.DataGridView3.Columns(If(Me.DataGridView3.ColumnCount = 7, 4, If(Me.DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            Me.DataGridView3.Columns(If(Me.DataGridView3.ColumnCount = 7, 6, If(Me.DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            Me.DataGridView3.Columns(If(Me.DataGridView3.ColumnCount = 7, 4, If(Me.DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            Me.DataGridView3.Columns(If(Me.DataGridView3.ColumnCount = 7, 6, If(Me.DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try

                Case 2  ' 2 decimals
                    Try
                        ' Trace for a seven-column grid with DecimalPlaces 2 and ThouSep True:
                        ' this test is True, the ThouSep Else is taken, and indexes 4 and 6 both
                        ' get ##,##,##,###.##.
                        If Me.DataGridView3.ColumnCount = 7 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView3.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView3.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf Me.DataGridView3.ColumnCount = 6 Then ' Homogeniety Test was performed
                            ' In the six-column branch for this grid, indexes 0, 1, 2 and 4 are
                            ' left as they were.
                            If ThouSep = False Then
                                Me.DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView3.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView3.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If ThouSep = False Then
                                Me.DataGridView3.Columns(2).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try


            End Select
        Next

        ' Same rules as DataGridView1.
        For Each DG As DataGridViewColumn In Me.DataGridView4.Columns
            ' The sort mode is set before the Select Case on every column pass, so even if a
            ' format assignment throws for this grid, every column still ends up unsortable and
            ' the loop carries on.
            DG.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0  ' No decimals
                    Try
                        If ThouSep = False Then
                            Me.DataGridView4.Columns(If(Me.DataGridView4.ColumnCount = 7, 4, If(Me.DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            Me.DataGridView4.Columns(If(Me.DataGridView4.ColumnCount = 7, 6, If(Me.DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            Me.DataGridView4.Columns(If(Me.DataGridView4.ColumnCount = 7, 4, If(Me.DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            Me.DataGridView4.Columns(If(Me.DataGridView4.ColumnCount = 7, 6, If(Me.DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1  ' 1 decimal
                    Try
                        If ThouSep = False Then
                            ' For a seven-column grid with DecimalPlaces 1 and ThouSep False, the
                            ' first line sets index 4 and this one sets index 6 to #########.#. A
                            ' value of 45.67 in either column then shows as 45.7.
                            Me.DataGridView4.Columns(If(Me.DataGridView4.ColumnCount = 7, 4, If(Me.DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            Me.DataGridView4.Columns(If(Me.DataGridView4.ColumnCount = 7, 6, If(Me.DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            Me.DataGridView4.Columns(If(Me.DataGridView4.ColumnCount = 7, 4, If(Me.DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            Me.DataGridView4.Columns(If(Me.DataGridView4.ColumnCount = 7, 6, If(Me.DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try

                Case 2  ' 2 decimals
                    Try
                        If Me.DataGridView4.ColumnCount = 7 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView4.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView4.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf Me.DataGridView4.ColumnCount = 6 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView4.Columns(3).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView4.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView4.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView4.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            ' A nine-column grid lands here, so only indexes 2 and 4 get the
                            ' pattern and indexes 5 to 8 keep their formats.
                            If ThouSep = False Then
                                Me.DataGridView4.Columns(2).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try


            End Select
        Next

        ' Same rules as DataGridView1.
        For Each DG As DataGridViewColumn In Me.DataGridView5.Columns
            DG.SortMode = DataGridViewColumnSortMode.NotSortable
            ' DecimalPlaces is tested again for every grid and every column. It is never
            ' reassigned, so all ten grids take the same Case in one call.
            Select Case DecimalPlaces
                Case 0  ' No decimals
                    ' This Try covers only this grid's Case 0 block. A throw here still lets the
                    ' rest of this loop and the later grids, DataGridView6 through DataGridView10,
                    ' be formatted.
                    Try
                        If ThouSep = False Then
                            Me.DataGridView5.Columns(If(Me.DataGridView5.ColumnCount = 7, 4, If(Me.DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            Me.DataGridView5.Columns(If(Me.DataGridView5.ColumnCount = 7, 6, If(Me.DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            Me.DataGridView5.Columns(If(Me.DataGridView5.ColumnCount = 7, 4, If(Me.DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            Me.DataGridView5.Columns(If(Me.DataGridView5.ColumnCount = 7, 6, If(Me.DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1  ' 1 decimal
                    Try
                        If ThouSep = False Then
                            ' Case 1 without grouping shows a value of 7 as 7, with no trailing
                            ' .0, because # does not display a zero that is not significant.
                            Me.DataGridView5.Columns(If(Me.DataGridView5.ColumnCount = 7, 4, If(Me.DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            Me.DataGridView5.Columns(If(Me.DataGridView5.ColumnCount = 7, 6, If(Me.DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            Me.DataGridView5.Columns(If(Me.DataGridView5.ColumnCount = 7, 4, If(Me.DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            Me.DataGridView5.Columns(If(Me.DataGridView5.ColumnCount = 7, 6, If(Me.DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try

                Case 2  ' 2 decimals
                    Try
                        If Me.DataGridView5.ColumnCount = 7 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView5.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView5.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf Me.DataGridView5.ColumnCount = 6 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView5.Columns(3).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView5.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView5.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView5.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If ThouSep = False Then
                                Me.DataGridView5.Columns(2).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView5.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try


            End Select
        Next

        ' Same rules as DataGridView1.
        For Each DG As DataGridViewColumn In Me.DataGridView6.Columns
            DG.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0  ' No decimals
                    Try
                        If ThouSep = False Then
                            ' Trace for a six-column grid: If(False, 4, If(True, 3, 2)) gives 3,
                            ' and the line below gives 5.
                            Me.DataGridView6.Columns(If(Me.DataGridView6.ColumnCount = 7, 4, If(Me.DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            Me.DataGridView6.Columns(If(Me.DataGridView6.ColumnCount = 7, 6, If(Me.DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            Me.DataGridView6.Columns(If(Me.DataGridView6.ColumnCount = 7, 4, If(Me.DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            Me.DataGridView6.Columns(If(Me.DataGridView6.ColumnCount = 7, 6, If(Me.DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                ' Moving from two decimals to one overwrites the earlier pattern on the same two
                ' columns. Each call replaces Format outright rather than adding to it.
                Case 1  ' 1 decimal
                    Try
                        If ThouSep = False Then
                            Me.DataGridView6.Columns(If(Me.DataGridView6.ColumnCount = 7, 4, If(Me.DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            Me.DataGridView6.Columns(If(Me.DataGridView6.ColumnCount = 7, 6, If(Me.DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            Me.DataGridView6.Columns(If(Me.DataGridView6.ColumnCount = 7, 4, If(Me.DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            Me.DataGridView6.Columns(If(Me.DataGridView6.ColumnCount = 7, 6, If(Me.DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try

                Case 2  ' 2 decimals
                    Try
                        ' The three branches cover every possible column count, so exactly one of
                        ' them runs on each column pass.
                        If Me.DataGridView6.ColumnCount = 7 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView6.Columns(4).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView6.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView6.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf Me.DataGridView6.ColumnCount = 6 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView6.Columns(3).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView6.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView6.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView6.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If ThouSep = False Then
                                ' For a five-column grid, indexes 2 and 4 are both valid, so this
                                ' pair sets them without an exception.
                                Me.DataGridView6.Columns(2).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView6.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView6.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try


            End Select
        Next

        ' Same rules as DataGridView1.
        For Each DG As DataGridViewColumn In Me.DataGridView7.Columns
            DG.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0  ' No decimals
                    Try
                        If ThouSep = False Then
                            Me.DataGridView7.Columns(If(Me.DataGridView7.ColumnCount = 7, 4, If(Me.DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            Me.DataGridView7.Columns(If(Me.DataGridView7.ColumnCount = 7, 6, If(Me.DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            Me.DataGridView7.Columns(If(Me.DataGridView7.ColumnCount = 7, 4, If(Me.DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            Me.DataGridView7.Columns(If(Me.DataGridView7.ColumnCount = 7, 6, If(Me.DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1  ' 1 decimal
                    Try
                        If ThouSep = False Then
                            Me.DataGridView7.Columns(If(Me.DataGridView7.ColumnCount = 7, 4, If(Me.DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            Me.DataGridView7.Columns(If(Me.DataGridView7.ColumnCount = 7, 6, If(Me.DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            Me.DataGridView7.Columns(If(Me.DataGridView7.ColumnCount = 7, 4, If(Me.DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            Me.DataGridView7.Columns(If(Me.DataGridView7.ColumnCount = 7, 6, If(Me.DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try

                Case 2  ' 2 decimals
                    Try
                        ' These formats change only how cells are displayed. Reading a cell's
                        ' Value later still returns the unrounded number.
                        If Me.DataGridView7.ColumnCount = 7 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                ' The pattern affects only cells whose values are numeric
                                ' (IFormattable); a value stored as text is shown unchanged.
                                Me.DataGridView7.Columns(4).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView7.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView7.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView7.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf Me.DataGridView7.ColumnCount = 6 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView7.Columns(3).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView7.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView7.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView7.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If ThouSep = False Then
                                Me.DataGridView7.Columns(2).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView7.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView7.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView7.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try


            End Select
        Next

        ' Same rules as DataGridView1.
        For Each DG As DataGridViewColumn In Me.DataGridView8.Columns
            DG.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0  ' No decimals
                    Try
                        If ThouSep = False Then
                            Me.DataGridView8.Columns(If(Me.DataGridView8.ColumnCount = 7, 4, If(Me.DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            Me.DataGridView8.Columns(If(Me.DataGridView8.ColumnCount = 7, 6, If(Me.DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            Me.DataGridView8.Columns(If(Me.DataGridView8.ColumnCount = 7, 4, If(Me.DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            Me.DataGridView8.Columns(If(Me.DataGridView8.ColumnCount = 7, 6, If(Me.DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                ' Case 1 picks its indices with the same nested If as Case 0, so which columns are
                ' formatted never depends on the number of decimals chosen.
                Case 1  ' 1 decimal
                    Try
                        If ThouSep = False Then
                            Me.DataGridView8.Columns(If(Me.DataGridView8.ColumnCount = 7, 4, If(Me.DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            Me.DataGridView8.Columns(If(Me.DataGridView8.ColumnCount = 7, 6, If(Me.DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            Me.DataGridView8.Columns(If(Me.DataGridView8.ColumnCount = 7, 4, If(Me.DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            Me.DataGridView8.Columns(If(Me.DataGridView8.ColumnCount = 7, 6, If(Me.DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try

                Case 2  ' 2 decimals
                    Try
                        If Me.DataGridView8.ColumnCount = 7 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView8.Columns(4).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView8.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView8.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView8.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf Me.DataGridView8.ColumnCount = 6 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView8.Columns(3).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView8.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' On a six-column grid with grouping, 2500000.5 shows as
                                ' 2,500,000.5 under en-US, since ## drops the trailing zero.
                                Me.DataGridView8.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView8.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If ThouSep = False Then
                                Me.DataGridView8.Columns(2).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView8.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView8.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView8.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try


            End Select
        Next

        ' Same rules as DataGridView1.
        For Each DG As DataGridViewColumn In Me.DataGridView9.Columns
            DG.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0  ' No decimals
                    Try
                        If ThouSep = False Then
                            ' The format has a single section, so negative values use it too: -42
                            ' shows as -42, with the culture's negative sign in front.
                            Me.DataGridView9.Columns(If(Me.DataGridView9.ColumnCount = 7, 4, If(Me.DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            Me.DataGridView9.Columns(If(Me.DataGridView9.ColumnCount = 7, 6, If(Me.DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            Me.DataGridView9.Columns(If(Me.DataGridView9.ColumnCount = 7, 4, If(Me.DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            Me.DataGridView9.Columns(If(Me.DataGridView9.ColumnCount = 7, 6, If(Me.DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1  ' 1 decimal
                    Try
                        If ThouSep = False Then
                            ' With ThouSep False no group separator appears at all, so 1234567.8
                            ' shows as 1234567.8.
                            Me.DataGridView9.Columns(If(Me.DataGridView9.ColumnCount = 7, 4, If(Me.DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            Me.DataGridView9.Columns(If(Me.DataGridView9.ColumnCount = 7, 6, If(Me.DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            Me.DataGridView9.Columns(If(Me.DataGridView9.ColumnCount = 7, 4, If(Me.DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            Me.DataGridView9.Columns(If(Me.DataGridView9.ColumnCount = 7, 6, If(Me.DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try

                Case 2  ' 2 decimals
                    Try
                        If Me.DataGridView9.ColumnCount = 7 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView9.Columns(4).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView9.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView9.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf Me.DataGridView9.ColumnCount = 6 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView9.Columns(3).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView9.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView9.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView9.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If ThouSep = False Then
                                Me.DataGridView9.Columns(2).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView9.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView9.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try


            End Select
        Next

        ' Last grid, with the same rules as DataGridView1.
        For Each DG As DataGridViewColumn In Me.DataGridView10.Columns
            ' This is the last of the ten grids. The method then returns without a result, so a
            ' caller cannot tell whether any assignment was skipped by a caught exception.
            DG.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0  ' No decimals
                    Try
                        If ThouSep = False Then
                            Me.DataGridView10.Columns(If(Me.DataGridView10.ColumnCount = 7, 4, If(Me.DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            Me.DataGridView10.Columns(If(Me.DataGridView10.ColumnCount = 7, 6, If(Me.DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            Me.DataGridView10.Columns(If(Me.DataGridView10.ColumnCount = 7, 4, If(Me.DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            Me.DataGridView10.Columns(If(Me.DataGridView10.ColumnCount = 7, 6, If(Me.DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1  ' 1 decimal
                    Try
                        If ThouSep = False Then
                            Me.DataGridView10.Columns(If(Me.DataGridView10.ColumnCount = 7, 4, If(Me.DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            Me.DataGridView10.Columns(If(Me.DataGridView10.ColumnCount = 7, 6, If(Me.DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            Me.DataGridView10.Columns(If(Me.DataGridView10.ColumnCount = 7, 4, If(Me.DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            Me.DataGridView10.Columns(If(Me.DataGridView10.ColumnCount = 7, 6, If(Me.DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try

                Case 2  ' 2 decimals
                    Try
                        If Me.DataGridView10.ColumnCount = 7 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                ' A seven-column DataGridView10 gets this pair. Across all ten
                                ' grids, one call gives a format to at most twenty columns, two
                                ' per grid.
                                Me.DataGridView10.Columns(4).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView10.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView10.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf Me.DataGridView10.ColumnCount = 6 Then ' Homogeniety Test was performed
                            If ThouSep = False Then
                                Me.DataGridView10.Columns(3).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView10.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView10.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView10.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If ThouSep = False Then
                                Me.DataGridView10.Columns(2).DefaultCellStyle.Format = "#########.##"
                                Me.DataGridView10.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                Me.DataGridView10.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                Me.DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try


            End Select
        Next

    End Sub


#End Region

End Class
