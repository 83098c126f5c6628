' Handles the buttons of a form that shows five tabbed grids, and holds the helpers for those
' grids. Extract takes the first table of the data set that matches the selected tab (Ds1 to Ds5).
' It hides this form while a result dialog runs modally, then shows this form again and closes it.
' NumericSettings turns off sorting on all five grids and sets display formats on two columns per
' grid, chosen by column count. ConvertToLetter and releaseObject1 stand alone. Option Compare
' Text makes the tab name tests in Btn_Extract_Click case-insensitive.
Option Compare Text

Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes the form without touching Ds_Export or any grid, so their state stays as it was.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each of the five branches runs the same steps, with Ds1 to Ds5 for TabPage_Rule1 to
    ''' TabPage_Rule5. A tab with any other name matches no branch, and the click then does nothing.
    ''' The outer Try only sees errors from the If tests themselves, such as a
    ''' NullReferenceException when SelectedTab is Nothing. It swallows them with no message.
    ''' </summary>
    Private Sub Btn_Extract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Extract.Click

        Try

            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then

                ' An error in this branch, such as Ds1 having no tables, is reported and the
                ' form is shown again if it was hidden.
                Try

                    ' Ds_Export ends up pointing at the first table of Ds1 itself, not a copy, so
                    ' the new empty DataTable is dropped at once. A Ds1 of Nothing also throws
                    ' here, into the Catch below.
                    Ds_Export = New DataTable
                    Ds_Export = Ds1.Tables(0)

                    ' Hiding first keeps this form off screen while the dialog runs. If any later
                    ' step fails before Show, the Catch brings the form back.
                    Me.Hide()
                    Dim f As New Frm_ExportResult
                    ' DisplayType is handed over before ShowDialog, so it is already set when the
                    ' dialog starts loading.
                    f.Pareto_DisplayType = DisplayType
                    ' ShowDialog blocks until the dialog closes, so everything below waits for the
                    ' user to finish with it.
                    f.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here explicitly.
                    f.Dispose()
                    ' DataGridView1 is refreshed in every branch, whichever tab was selected.
                    DataGridView1.Refresh()

                    Me.Show()
                    ' Close follows Show on the same form. After this, the form may be disposed,
                    ' which is why the Catch tests IsDisposed before calling Show.
                    Me.Close()

                    ' Runs only when every earlier step succeeded, and only after Close has
                    ' already returned.
                    Call EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    ' IsDisposed is tested first because a failure after Close can meet a disposed
                    ' form, where Show would throw again inside the Catch.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then

                ' Same steps as the TabPage_Rule1 branch, reading the first table of Ds2.
                Try

                    Ds_Export = New DataTable
                    Ds_Export = Ds2.Tables(0)

                    Me.Hide()
                    Dim f As New Frm_ExportResult
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    f.Dispose()
                    DataGridView1.Refresh()

                    Me.Show()
                    Me.Close()

                    Call EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then

                ' Same steps as the TabPage_Rule1 branch, reading the first table of Ds3.
                Try

                    Ds_Export = New DataTable
                    Ds_Export = Ds3.Tables(0)

                    Me.Hide()
                    Dim f As New Frm_ExportResult
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    f.Dispose()
                    DataGridView1.Refresh()

                    Me.Show()
                    Me.Close()

                    Call EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then

                ' Same steps as the TabPage_Rule1 branch, reading the first table of Ds4.
                Try

                    Ds_Export = New DataTable
                    Ds_Export = Ds4.Tables(0)

                    Me.Hide()
                    Dim f As New Frm_ExportResult
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    f.Dispose()
                    DataGridView1.Refresh()

                    Me.Show()
                    Me.Close()

                    Call EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then

                ' Same steps as the TabPage_Rule1 branch, reading the first table of Ds5.
                Try

                    Ds_Export = New DataTable
                    Ds_Export = Ds5.Tables(0)

                    Me.Hide()
                    Dim f As New Frm_ExportResult
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    f.Dispose()
                    DataGridView1.Refresh()

                    Me.Show()
                    Me.Close()

                    Call EnableDisableMenuAfterExcelView()

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Applies the same two settings to all five grids in turn. DecimalPlaces is a Single matched
    ''' against the exact values 0, 1 and 2; any other value, such as 3 or 1.5, changes only the
    ''' sort mode. ThouSep picks between the grouped and ungrouped pattern of the same precision.
    ''' Formats are only ever assigned, never cleared, so columns this call does not reach keep
    ''' whatever format they had.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)

        ' The format step sits inside the column loop, so it runs once per column with the same
        ' outcome each time; only the sort mode differs per pass. A grid with no columns gets
        ' nothing at all.
        For Each col As DataGridViewColumn In DataGridView1.Columns

            ' Every column is made unsortable whatever DecimalPlaces is, so clicking a header
            ' never reorders the rows.
            col.SortMode = DataGridViewColumnSortMode.NotSortable

            ' The Select always targets the same two columns, chosen from ColumnCount, not the
            ' column the loop is on. DefaultCellStyle.Format changes only how numeric cell values
            ' are displayed; text values show as they are.
            Select Case DecimalPlaces

                ' Cases 0 and 1 pick the columns by grid width, as case 2 does, inside a Try. A
                ' grid with fewer than five columns keeps its earlier formats, and the grids after
                ' it are still processed.
                Case Is = 0
                    ' Worked example: a ColumnCount of 7 gives indexes 4 and 6, a count of 6 gives
                    ' 3 and 5, and any other count, 5 or 9 alike, gives 2 and 4. With three or
                    ' four columns, column 2 is formatted before the access to column 4 throws, so
                    ' only the second assignment is lost.
                    Try

                        If ThouSep = False Then
                            ' With only # placeholders, 1234.6 shows as 1235 and a zero shows as
                            ' an empty cell. A number with more digits than placeholders still
                            ' shows all of its digits.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"

                        Else
                            ' Commas between # placeholders switch on group separators, but the
                            ' group sizes come from the current culture, not from where the commas
                            ' sit. Under a culture that groups by three, 1234567 shows as
                            ' 1,234,567.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try

                Case Is = 1
                    Try

                        If ThouSep = False Then
                            ' The single optional decimal rounds 12.34 to 12.3, shows 12.0 as 12
                            ' and shows 0.5 as .5, because no placeholder forces a digit.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        Else
                            ' Same grouping rule as the case 0 pattern, plus one optional decimal:
                            ' under a culture that groups by three, 1234567.86 shows as
                            ' 1,234,567.9.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try


                Case Is = 2

                    Try
                        ' Which two columns get formatted depends on the grid width. With 7
                        ' columns it is 4 and 6, with 6 columns it is 3 and 5, and with any other
                        ' count it is 2 and 4. Because of this Try, a missing column is skipped
                        ' silently, as in cases 0 and 1.
                        If DataGridView1.ColumnCount = 7 Then

                            If ThouSep = False Then
                                ' Two optional decimals: 1234567.891 shows as 1234567.89, and 3.1
                                ' shows as 3.1 with no trailing zero.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "#########.##"

                            Else
                                ' Grouped with two optional decimals: under a culture that groups
                                ' by three, 1234567.891 shows as 1,234,567.89.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf DataGridView1.ColumnCount = 6 Then


                            If ThouSep = False Then
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else

                            ' Any count other than 6 or 7 lands here, including 8 or more columns,
                            ' where columns 2 and 4 are used.
                            If ThouSep = False Then
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        End If


                    Catch ex As Exception

                    End Try

            End Select ' Decimal places

        Next


        ' Same sort and format steps for DataGridView2. They run even if DataGridView1 failed to
        ' format, because every failure is caught inside the Select.
        For Each col As DataGridViewColumn In DataGridView2.Columns

            col.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces

                Case Is = 0
                    Try

                        If ThouSep = False Then
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"

                        Else
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try

                Case Is = 1
                    Try

                        If ThouSep = False Then
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        Else
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try


                Case Is = 2

                    Try
                        If DataGridView2.ColumnCount = 7 Then

                            If ThouSep = False Then
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf DataGridView2.ColumnCount = 6 Then


                            If ThouSep = False Then
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else

                            If ThouSep = False Then
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        End If


                    Catch ex As Exception

                    End Try

            End Select ' Decimal places

        Next

        ' Same sort and format steps for DataGridView3, picking its columns from its own
        ' ColumnCount.
        For Each col As DataGridViewColumn In DataGridView3.Columns

            col.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces

                Case Is = 0
                    Try

                        If ThouSep = False Then
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"

                        Else
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try

                Case Is = 1
                    Try

                        If ThouSep = False Then
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        Else
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try


                Case Is = 2

                    Try
                        If DataGridView3.ColumnCount = 7 Then

                            If ThouSep = False Then
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf DataGridView3.ColumnCount = 6 Then


                            If ThouSep = False Then
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else

                            If ThouSep = False Then
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        End If


                    Catch ex As Exception

                    End Try

            End Select ' Decimal places

        Next


        ' Same sort and format steps for DataGridView4, picking its columns from its own
        ' ColumnCount.
        For Each col As DataGridViewColumn In DataGridView4.Columns

            col.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces

                Case Is = 0
                    Try

                        If ThouSep = False Then
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"

                        Else
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try

                Case Is = 1
                    Try

                        If ThouSep = False Then
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        Else
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try


                Case Is = 2

                    Try
                        If DataGridView4.ColumnCount = 7 Then

                            If ThouSep = False Then
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf DataGridView4.ColumnCount = 6 Then


                            If ThouSep = False Then
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else

                            If ThouSep = False Then
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        End If


                    Catch ex As Exception

                    End Try

            End Select ' Decimal places

        Next

        ' Same sort and format steps for DataGridView5, the last grid this method touches.
        For Each col As DataGridViewColumn In DataGridView5.Columns

            col.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces

                Case Is = 0
                    Try

                        If ThouSep = False Then
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"

                        Else
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try

                Case Is = 1
                    Try

                        If ThouSep = False Then
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        Else
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try


                Case Is = 2

                    Try
                        If DataGridView5.ColumnCount = 7 Then

                            If ThouSep = False Then
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(6).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        ElseIf DataGridView5.ColumnCount = 6 Then


                            If ThouSep = False Then
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(5).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else

                            If ThouSep = False Then
                                DataGridView5.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.##"

                            Else
                                DataGridView5.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        End If


                    Catch ex As Exception

                    End Try

            End Select ' Decimal places

        Next


    End Sub

    ''' <summary>
    ''' Turns a 1-based column number into spreadsheet-style letters. 1 to 26 give A to Z, 27 to 702
    ''' give two letters, and any other number gives "-".
    ''' </summary>
    Private Function ConvertToLetter(ByVal num As Integer) As String

        ' Shifting to a 0-based value makes A map to 0, so division and modulo by 26 line up with
        ' the alphabet.
        num = num - 1

        ' 702 is the last two-letter name, since 26 single letters plus 26 times 26 pairs end at
        ' ZZ. An input of 0 or less fails the first test.
        If (num < 0) Or (num >= 702) Then
            Return "-" ' Tanda negatif
        Else : If num < 26 Then
                ' &H41 is the character code of A, so 0 gives A and 25 gives Z.
                Return Chr(num + &H41)
            Else
                ' The first letter adds &H40 because num \ 26 is at least 1 here, so 1 maps to A.
                ' For example, 28 becomes 27; 27 \ 26 = 1 gives A and 27 Mod 26 = 1 gives B, so
                ' the result is AB. Input 702 becomes 701, which gives 26 (Z) and 25 (Z), so ZZ.
                Return Chr(num \ 26 + &H40) & Chr(num Mod 26 + &H41)
            End If
        End If


    End Function

    ''' <summary>
    ''' Drops one wrapper reference to a COM object and then forces a garbage collection, reporting
    ''' nothing to the caller either way.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)

        Try
            ' ReleaseComObject throws for Nothing or for an object that is not a COM object. The
            ' Catch swallows that, so the caller gets no sign of failure.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            ' obj is passed ByVal, so setting it to Nothing clears only this local copy of the
            ' reference; the caller's variable still points at the object.
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Because it sits in Finally, a full collection runs on every call, whether or not the
            ' release succeeded.
            GC.Collect()
        End Try

    End Sub

End Class
