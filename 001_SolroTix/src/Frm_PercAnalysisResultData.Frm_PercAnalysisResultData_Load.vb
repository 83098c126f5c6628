' Loads the rule grid for the selected tab when the period type is "Details", then readies the
' form: the sampling button, the optional Statistics entry in Cbo_LoadTab, column alignment and
' number formats for all eleven grids, cursors, and the optional twelfth tab page. It reads shared
' state that must be set before the form loads: gRePeriodType, Sampling_Status, D_PercStatistics
' and DisplayType. Column formatting runs after the detail load, so columns created by that load
' are formatted too. Option Compare Text makes every "=" and Select Case string test here
' case-insensitive, so "details", "TabPage_rule1" or "TRUE" also match.
Option Compare Text

Partial Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as the form's Load handler through Handles MyBase.Load. Because it is Public, other
    ''' code can also call it directly to rebuild the grids and formatting.
    ''' </summary>
    Public Sub Frm_PercAnalysisResultData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Only the grid on the selected tab gets its details loaded, and the other grids keep
            ' what they already hold. Any exception here, including one from a Nothing
            ' SelectedTab, is shown and Load goes on.
            If gRePeriodType = "Details" Then
                ' Tabs one to ten map to DataGridView1 to DataGridView10. The tab named "All"
                ' breaks the TabPage_Rule pattern and maps to DataGridView11. If no name matches,
                ' no grid is loaded and only the status update after the Try runs.
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                    Call DataGridView1_Details()
                    ' Each branch runs ShowStatistics and UpDateMyStatus after its own load. When
                    ' a branch matches, UpDateMyStatus therefore runs twice, once here and once
                    ' after the Try.
                    ShowStatistics()

                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    Call DataGridView2_Details()
                    ShowStatistics()

                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    Call DataGridView3_Details()
                    ShowStatistics()

                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    Call DataGridView4_Details()
                    ShowStatistics()

                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                    Call DataGridView5_Details()
                    ShowStatistics()

                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                    Call DataGridView6_Details()
                    ShowStatistics()

                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                    Call DataGridView7_Details()
                    ShowStatistics()

                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                    Call DataGridView8_Details()
                    ShowStatistics()

                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                    Call DataGridView9_Details()
                    ShowStatistics()

                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                    Call DataGridView10_Details()
                    ShowStatistics()

                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "All" Then
                    Call DataGridView11_Details()
                    ShowStatistics()

                    UpDateMyStatus()


                End If
            End If
        Catch ex As Exception
            ' Only the message is shown and the stack trace is dropped. Execution then continues
            ' with the rest of Load as if the load had succeeded.
            MessageBox.Show(ex.Message)
        End Try
        ' Runs on every path: after a matched branch, after no match, after an exception, and when
        ' the period type is not "Details".
        UpDateMyStatus()


        ' Called once per load, whatever the period type or selected tab.
        NumericSettings(2.0F, False)
        ' The button is visible only when Sampling_Status is True and gRePeriodType is not
        ' "Details". Every other combination hides it. For example, Sampling_Status True with
        ' gRePeriodType "details" hides it, because the comparison ignores case.
        If Sampling_Status = True Then
            If gRePeriodType <> "Details" Then
                Btn_Sampling.Visible = True
            Else
                Btn_Sampling.Visible = False
            End If
        Else
            Btn_Sampling.Visible = False
        End If

        ' D_PercStatistics is a string, not a Boolean. A value of "True" in any letter case builds
        ' the Statistics tab and lists it in Cbo_LoadTab.
        If D_PercStatistics = "True" Then
            StatisticsTab()
            Cbo_LoadTab.Items.Add("Statistics")
        End If
        ' Needs at least one item in Cbo_LoadTab. With none, the setter throws outside any Try and
        ' Load stops here. If the index changes, any SelectedIndexChanged handler on the combo
        ' runs at this point.
        Cbo_LoadTab.SelectedIndex = 0

        ' The same type-based formatting repeats for each of the eleven grids, and a change to one
        ' loop has to be copied to the others. Every column type, check box columns included, has
        ' a ValueType; a column with none throws on FullName outside any Try and Load stops.
        For Each column As Object In DataGridView1.Columns
            ' column is typed As Object, so the column.tag and column.DefaultCellStyle calls are
            ' late-bound and depend on Option Strict being off. Types not listed, such as
            ' System.Object, System.Guid or System.Byte[], match no case and get no tag, alignment
            ' or format here.
            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                ' Booleans, bytes and chars are grouped with text, so they are tagged "S" and
                ' left-aligned rather than right-aligned like numbers.
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    ' Every integer and floating-point type shares the "c" tag and right
                    ' alignment. Only the Count check below separates them.
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim ff As String = Nothing
                    ' DataGridViewColumn.ToString returns the column type with its Name and Index,
                    ' so the test looks for "Count" in the column name. String.Contains is
                    ' ordinal, so this check does not follow Option Compare Text. A column named
                    ' "RowCount" keeps its default format, while "rowcount" or "Amount" get "N2",
                    ' so 1234.5 shows as 1,234.50 in a culture that uses those separators.
                    ff = column.ToString
                    If ff.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If

                ' Date and time columns are tagged "D" and right-aligned, but no Format is set, so
                ' they keep the grid's default formatting.
                Case "D", "System.DateTime", "System.TimeSpan"
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        ' The same type rules as the first loop, applied to DataGridView2's columns.
        For Each column As Object In DataGridView2.Columns
            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim ff As String = Nothing
                    ff = column.ToString
                    If ff.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        ' The same type rules, applied to DataGridView3.
        For Each column As Object In DataGridView3.Columns
            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim ff As String = Nothing
                    ff = column.ToString
                    If ff.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        For Each column As Object In DataGridView4.Columns
            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim ff As String = Nothing
                    ff = column.ToString
                    If ff.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        ' The same type rules, applied to DataGridView5. An exception in any of these loops skips
        ' everything after it, including EndProgressBar and the cursor settings.
        For Each column As Object In DataGridView5.Columns
            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim ff As String = Nothing
                    ff = column.ToString
                    If ff.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        For Each column As Object In DataGridView6.Columns
            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim ff As String = Nothing
                    ff = column.ToString
                    If ff.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        For Each column As Object In DataGridView7.Columns
            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim ff As String = Nothing
                    ff = column.ToString
                    If ff.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        For Each column As Object In DataGridView8.Columns
            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim ff As String = Nothing
                    ff = column.ToString
                    If ff.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        ' The same type rules, applied to DataGridView9.
        For Each column As Object In DataGridView9.Columns
            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim ff As String = Nothing
                    ff = column.ToString
                    If ff.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        For Each column As Object In DataGridView10.Columns
            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim ff As String = Nothing
                    ff = column.ToString
                    If ff.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        ' DataGridView11 is the grid that the "All" tab loads, and it is formatted by the same
        ' rules.
        For Each column As Object In DataGridView11.Columns
            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim ff As String = Nothing
                    ff = column.ToString
                    If ff.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        ' Right-aligns the first two columns of every grid, overriding what the type loops set. A
        ' string column at index 0 or 1 therefore ends up right-aligned.
        Try
            ' Each line needs its grid to have the indexed column. If, for example, DataGridView3
            ' has no columns, the assignment for it throws and the empty Catch skips every later
            ' line. Column 0 of grids four to eleven and column 1 of every grid then keep their
            ' loop alignment.
            DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView3.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView4.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView5.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView6.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView7.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView8.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView9.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView10.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView11.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView3.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView4.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView5.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView6.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView7.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView8.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView9.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView10.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView11.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        Catch ex As Exception

        End Try
        ' Reached only when none of the formatting loops threw, since they sit outside any Try.
        EndProgressBar()

        ' Is Nothing tests for a missing reference. Any assigned DisplayType, whatever its
        ' content, gives all eleven grids the hand cursor, and only an unassigned one restores the
        ' default cursor.
        If DisplayType Is Nothing Then
            DataGridView1.Cursor = Cursors.Default
            DataGridView2.Cursor = Cursors.Default
            DataGridView3.Cursor = Cursors.Default
            DataGridView4.Cursor = Cursors.Default
            DataGridView5.Cursor = Cursors.Default
            DataGridView6.Cursor = Cursors.Default
            DataGridView7.Cursor = Cursors.Default
            DataGridView8.Cursor = Cursors.Default
            DataGridView9.Cursor = Cursors.Default
            DataGridView10.Cursor = Cursors.Default
            DataGridView11.Cursor = Cursors.Default
        Else
            DataGridView1.Cursor = Cursors.Hand
            DataGridView2.Cursor = Cursors.Hand
            DataGridView3.Cursor = Cursors.Hand
            DataGridView4.Cursor = Cursors.Hand
            DataGridView5.Cursor = Cursors.Hand
            DataGridView6.Cursor = Cursors.Hand
            DataGridView7.Cursor = Cursors.Hand
            DataGridView8.Cursor = Cursors.Hand
            DataGridView9.Cursor = Cursors.Hand
            DataGridView10.Cursor = Cursors.Hand
            DataGridView11.Cursor = Cursors.Hand
        End If

        ' Raises the form above other windows once loading and formatting are done.
        Me.BringToFront()

        Try
            ' Only the exact text "False" (in any case) removes the page. A D_PercStatistics value
            ' that is neither "True" nor "False" neither builds the Statistics tab nor removes
            ' anything.
            If D_PercStatistics = "False" Then
                ' Removes whichever page is twelfth by position, not by name. With fewer than
                ' twelve pages, RemoveAt throws and the empty Catch ignores it, so Load finishes
                ' without a message.
                TabControl1.TabPages.RemoveAt(11)
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
