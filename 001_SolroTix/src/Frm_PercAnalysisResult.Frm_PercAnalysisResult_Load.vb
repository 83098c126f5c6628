' Runs when the result form loads. In "Details" mode it fills only the grid for the selected rule
' tab, then refreshes statistics and status, and after that sets up the buttons, the load-tab
' combo and the numeric settings. It then goes through the columns of all eleven grids and tags
' each one by value type as "S" (text-like), "c" (numeric) or "D" (date and time). Each column is
' aligned, and numeric columns get two-decimal formatting unless they are count columns; then the
' first two columns of every grid are forced to the right. Last it ends the progress bar, picks
' the grid cursor from DisplayType, brings the form forward and may remove the twelfth tab page,
' driven by settings held outside this method: gRePeriodType, Sampling_Status, PercStatistics,
' D_PercStatistics and DisplayType. Option Compare Text makes every string comparison with = in
' this file case-insensitive, so "details" or "TRUE" match as well.
Option Compare Text

Imports System.Data.OleDb
Imports WINCER_GRD
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Windows.Forms.DataVisualization

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the form's Load event, so everything below runs once before the form is first shown.
    ''' The first Try guards only the detail loading, so a failure there is reported and the
    ''' remaining setup still runs.
    ''' </summary>
    Public Sub Frm_PercAnalysisResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' gRePeriodType alone decides whether a detail grid is loaded at all. Under Option
            ' Compare Text this test also accepts "DETAILS" or "details", and any other value goes
            ' straight to the steps after the Try.
            If gRePeriodType = "Details" Then
                ' Only the grid on the selected tab is loaded here. If no tab is selected,
                ' SelectedTab is Nothing and reading Name throws. The Catch below reports that,
                ' and no grid is loaded.
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                    ' Each branch runs its own grid loader first and only then ShowStatistics and
                    ' UpDateMyStatus. A selected tab whose name matches none of the eleven names
                    ' loads nothing, but the extract button is still hidden below.
                    DataGridView1_Details()
                    ShowStatistics()
                    ' UpDateMyStatus is called again, without a condition, after the Try, so in
                    ' "Details" mode it runs twice per load.
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    DataGridView2_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    DataGridView3_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    DataGridView4_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                    DataGridView5_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                    DataGridView6_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                    DataGridView7_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                    DataGridView8_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                    DataGridView9_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                    DataGridView10_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                    ' TabPage_RuleAll maps to the eleventh grid, DataGridView11, not to a rule
                    ' number.
                    DataGridView11_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                End If
                ' Btn_Extract is hidden in "Details" mode, also when the detail load above throws.
                ' In a mode other than "Details", the button keeps its designer
                ' visibility.
                Btn_Extract.Visible = False
            End If

        Catch ex As Exception
            ' Any exception caught here hides the button, whatever the mode, including one thrown
            ' by the tab lookup itself.
            Btn_Extract.Visible = False
            ' Only the message text is shown. Loading then carries on with the steps below, so the
            ' form still opens.
            MessageBox.Show(ex.Message)
        End Try

        ' Btn_Sampling is shown only when Sampling_Status is True and is hidden in every other
        ' case, so its designer visibility is always overwritten.
        If Sampling_Status = True Then
            Btn_Sampling.Visible = True
        Else
            Btn_Sampling.Visible = False
        End If
        '=====Update Status=====
        UpDateMyStatus()
        '=============Setting numeric up down=======================
        NumericSettings(2, False)

        ' PercStatistics is a string flag compared as text. With "True" in any case, the
        ' statistics tab is built and a "Statistics" entry is added. A value that is neither
        ' "True" nor "False", such as an empty string, adds no entry here and also keeps the tab
        ' page that the end of this method may remove.
        If (PercStatistics = "True") Then
            StatisticsTab()
            ' Add appends, so "Statistics" comes after any items already present. Index 0 below
            ' then points at it only if the combo was empty before.
            Cbo_LoadTab.Items.Add("Statistics")
        End If
        ' Setting SelectedIndex to 0 requires at least one item in Cbo_LoadTab. This line has no
        ' Try around it, so an empty combo raises ArgumentOutOfRangeException out of Load.
        Cbo_LoadTab.SelectedIndex = 0
        '======================================================================================
        For Each dc As Object In DataGridView1.Columns
            ' dc is typed Object, so dc.tag and dc.DefaultCellStyle are late-bound and resolved at
            ' run time. The CType on the next line is the only early-bound access.
            Dim dcTypeName As String
            ' The column is classified by the full name of its ValueType. A column whose ValueType
            ' is Nothing would throw here, and these loops have no Try, so every column must carry
            ' a value type.
            dcTypeName = CType(dc, DataGridViewColumn).ValueType.FullName
            ' Text-like types get tag "S" and left alignment. Byte lands in this group while SByte
            ' lands in the numeric group below, so a Byte column is left-aligned and gets no
            ' number format.
            If dcTypeName = "S" _
                Or dcTypeName = "System.String" _
                Or dcTypeName = "System.Boolean" _
                Or dcTypeName = "System.Byte" _
                Or dcTypeName = "System.Char" Then
                ' Tag is only written for types in one of the three lists. A column of any other
                ' type keeps whatever Tag it had before.
                dc.tag = "S"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf dcTypeName = "N" _
                    Or dcTypeName = "c" _
                    Or dcTypeName = "System.Decimal" _
                    Or dcTypeName = "System.Double" _
                    Or dcTypeName = "System.Int16" _
                    Or dcTypeName = "System.Int32" _
                    Or dcTypeName = "System.Int64" _
                    Or dcTypeName = "System.SByte" _
                    Or dcTypeName = "System.Single" _
                    Or dcTypeName = "System.UInt16" _
                    Or dcTypeName = "System.UInt32" _
                    Or dcTypeName = "System.UInt64" Then
                ' All integer and floating types share tag "c" and bottom-right alignment, so
                ' figures line up on the right edge.
                dc.tag = "c"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim myName As String
                myName = Nothing
                ' DataGridViewColumn.ToString returns text that includes the column's Name, so the
                ' test below effectively looks at the column name.
                myName = dc.ToString
                ' String.Contains is ordinal and case-sensitive, and Option Compare Text does not
                ' affect it. So "RecCount" matches and keeps its raw format, while "count" or
                ' "COUNT" does not match and gets N2. The empty Then branch is what leaves count
                ' columns unformatted.
                If myName.Contains("Count") Then
                Else
                    ' For example, a Decimal column named Amount holding 1234.5 shows 1,234.50,
                    ' with separators taken from the current culture. An Int32 column named
                    ' ItemCount holding 1234 still shows 1234.
                    dc.DefaultCellStyle.Format = "N2"

                End If

            ElseIf dcTypeName = "D" _
                Or dcTypeName = "System.DateTime" _
                 Or dcTypeName = "System.TimeSpan" Then
                ' DateTime and TimeSpan get tag "D" and right alignment but no format string, so
                ' they keep the grid's default display. Types in none of the lists, such as
                ' System.Object or System.Guid, keep their default alignment.
                dc.tag = "D"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next
        '======================================================================================
        For Each dc As Object In DataGridView2.Columns
            ' Second grid, same classification as DataGridView1. It runs whether or not this grid
            ' was loaded above, and a grid with no columns simply skips the loop.
            Dim dcTypeName As String
            dcTypeName = CType(dc, DataGridViewColumn).ValueType.FullName
            If dcTypeName = "S" _
                Or dcTypeName = "System.String" _
                Or dcTypeName = "System.Boolean" _
                Or dcTypeName = "System.Byte" _
                Or dcTypeName = "System.Char" Then
                dc.tag = "S"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf dcTypeName = "N" _
                    Or dcTypeName = "c" _
                    Or dcTypeName = "System.Decimal" _
                    Or dcTypeName = "System.Double" _
                    Or dcTypeName = "System.Int16" _
                    Or dcTypeName = "System.Int32" _
                    Or dcTypeName = "System.Int64" _
                    Or dcTypeName = "System.SByte" _
                    Or dcTypeName = "System.Single" _
                    Or dcTypeName = "System.UInt16" _
                    Or dcTypeName = "System.UInt32" _
                    Or dcTypeName = "System.UInt64" Then
                dc.tag = "c"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim myName As String
                myName = Nothing
                myName = dc.ToString
                If myName.Contains("Count") Then
                Else
                    dc.DefaultCellStyle.Format = "N2"

                End If
            ElseIf dcTypeName = "D" _
                Or dcTypeName = "System.DateTime" _
                 Or dcTypeName = "System.TimeSpan" Then
                dc.tag = "D"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If


        Next

        '======================================================================================
        For Each dc As Object In DataGridView3.Columns
            ' DataGridView3 gets the identical rules. A change to the type lists has to be copied
            ' into all eleven loops, or the grids will tag and format the same column type
            ' differently.
            Dim dcTypeName As String
            dcTypeName = CType(dc, DataGridViewColumn).ValueType.FullName
            If dcTypeName = "S" _
                Or dcTypeName = "System.String" _
                Or dcTypeName = "System.Boolean" _
                Or dcTypeName = "System.Byte" _
                Or dcTypeName = "System.Char" Then
                dc.tag = "S"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf dcTypeName = "N" _
                    Or dcTypeName = "c" _
                    Or dcTypeName = "System.Decimal" _
                    Or dcTypeName = "System.Double" _
                    Or dcTypeName = "System.Int16" _
                    Or dcTypeName = "System.Int32" _
                    Or dcTypeName = "System.Int64" _
                    Or dcTypeName = "System.SByte" _
                    Or dcTypeName = "System.Single" _
                    Or dcTypeName = "System.UInt16" _
                    Or dcTypeName = "System.UInt32" _
                    Or dcTypeName = "System.UInt64" Then
                dc.tag = "c"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim myName As String
                myName = Nothing
                myName = dc.ToString
                If myName.Contains("Count") Then
                Else
                    dc.DefaultCellStyle.Format = "N2"

                End If
            ElseIf dcTypeName = "D" _
                Or dcTypeName = "System.DateTime" _
                 Or dcTypeName = "System.TimeSpan" Then
                dc.tag = "D"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next
        '======================================================================================
        For Each dc As Object In DataGridView4.Columns
            ' DataGridView4: for columns whose type is in one of the three lists, the tag written
            ' here replaces any tag the column already had.
            Dim dcTypeName As String
            dcTypeName = CType(dc, DataGridViewColumn).ValueType.FullName
            If dcTypeName = "S" _
                Or dcTypeName = "System.String" _
                Or dcTypeName = "System.Boolean" _
                Or dcTypeName = "System.Byte" _
                Or dcTypeName = "System.Char" Then
                dc.tag = "S"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf dcTypeName = "N" _
                    Or dcTypeName = "c" _
                    Or dcTypeName = "System.Decimal" _
                    Or dcTypeName = "System.Double" _
                    Or dcTypeName = "System.Int16" _
                    Or dcTypeName = "System.Int32" _
                    Or dcTypeName = "System.Int64" _
                    Or dcTypeName = "System.SByte" _
                    Or dcTypeName = "System.Single" _
                    Or dcTypeName = "System.UInt16" _
                    Or dcTypeName = "System.UInt32" _
                    Or dcTypeName = "System.UInt64" Then
                dc.tag = "c"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim myName As String
                myName = Nothing
                myName = dc.ToString
                If myName.Contains("Count") Then
                Else
                    dc.DefaultCellStyle.Format = "N2"

                End If
            ElseIf dcTypeName = "D" _
                Or dcTypeName = "System.DateTime" _
                 Or dcTypeName = "System.TimeSpan" Then
                dc.tag = "D"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next
        '======================================================================================
        For Each dc As Object In DataGridView5.Columns
            ' DataGridView5: the format and alignment go on the column's DefaultCellStyle, so they
            ' cover every cell of the column except a cell that carries its own Style.
            Dim dcTypeName As String
            dcTypeName = CType(dc, DataGridViewColumn).ValueType.FullName
            If dcTypeName = "S" _
                Or dcTypeName = "System.String" _
                Or dcTypeName = "System.Boolean" _
                Or dcTypeName = "System.Byte" _
                Or dcTypeName = "System.Char" Then
                dc.tag = "S"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf dcTypeName = "N" _
                    Or dcTypeName = "c" _
                    Or dcTypeName = "System.Decimal" _
                    Or dcTypeName = "System.Double" _
                    Or dcTypeName = "System.Int16" _
                    Or dcTypeName = "System.Int32" _
                    Or dcTypeName = "System.Int64" _
                    Or dcTypeName = "System.SByte" _
                    Or dcTypeName = "System.Single" _
                    Or dcTypeName = "System.UInt16" _
                    Or dcTypeName = "System.UInt32" _
                    Or dcTypeName = "System.UInt64" Then
                dc.tag = "c"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim myName As String
                myName = Nothing
                myName = dc.ToString

                If myName.Contains("Count") Then
                Else
                    dc.DefaultCellStyle.Format = "N2"

                End If
            ElseIf dcTypeName = "D" _
                Or dcTypeName = "System.DateTime" _
                 Or dcTypeName = "System.TimeSpan" Then
                dc.tag = "D"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next
        '======================================================================================
        For Each dc As Object In DataGridView6.Columns
            ' DataGridView6: this styling also runs outside "Details" mode, and it applies to
            ' whatever columns the grid holds at this moment.
            Dim dcTypeName As String
            dcTypeName = CType(dc, DataGridViewColumn).ValueType.FullName
            If dcTypeName = "S" _
                Or dcTypeName = "System.String" _
                Or dcTypeName = "System.Boolean" _
                Or dcTypeName = "System.Byte" _
                Or dcTypeName = "System.Char" Then
                dc.tag = "S"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf dcTypeName = "N" _
                    Or dcTypeName = "c" _
                    Or dcTypeName = "System.Decimal" _
                    Or dcTypeName = "System.Double" _
                    Or dcTypeName = "System.Int16" _
                    Or dcTypeName = "System.Int32" _
                    Or dcTypeName = "System.Int64" _
                    Or dcTypeName = "System.SByte" _
                    Or dcTypeName = "System.Single" _
                    Or dcTypeName = "System.UInt16" _
                    Or dcTypeName = "System.UInt32" _
                    Or dcTypeName = "System.UInt64" Then
                dc.tag = "c"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim myName As String
                myName = Nothing
                myName = dc.ToString

                If myName.Contains("Count") Then
                Else
                    dc.DefaultCellStyle.Format = "N2"
                End If
            ElseIf dcTypeName = "D" _
                Or dcTypeName = "System.DateTime" _
                 Or dcTypeName = "System.TimeSpan" Then
                dc.tag = "D"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next
        '======================================================================================
        For Each dc As Object In DataGridView7.Columns
            ' DataGridView7: the alignment set here for columns 0 and 1 is overridden by the Try
            ' block after the loops.
            Dim dcTypeName As String
            dcTypeName = CType(dc, DataGridViewColumn).ValueType.FullName
            If dcTypeName = "S" _
                Or dcTypeName = "System.String" _
                Or dcTypeName = "System.Boolean" _
                Or dcTypeName = "System.Byte" _
                Or dcTypeName = "System.Char" Then
                dc.tag = "S"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf dcTypeName = "N" _
                    Or dcTypeName = "c" _
                    Or dcTypeName = "System.Decimal" _
                    Or dcTypeName = "System.Double" _
                    Or dcTypeName = "System.Int16" _
                    Or dcTypeName = "System.Int32" _
                    Or dcTypeName = "System.Int64" _
                    Or dcTypeName = "System.SByte" _
                    Or dcTypeName = "System.Single" _
                    Or dcTypeName = "System.UInt16" _
                    Or dcTypeName = "System.UInt32" _
                    Or dcTypeName = "System.UInt64" Then
                dc.tag = "c"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim myName As String
                myName = Nothing
                myName = dc.ToString
                If myName.Contains("Count") Then
                Else
                    dc.DefaultCellStyle.Format = "N2"
                End If
            ElseIf dcTypeName = "D" _
                Or dcTypeName = "System.DateTime" _
                 Or dcTypeName = "System.TimeSpan" Then
                dc.tag = "D"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next
        '======================================================================================
        For Each dc As Object In DataGridView8.Columns
            ' DataGridView8: a nullable column, for example one whose ValueType is Nullable of
            ' Int32, has a generic FullName that matches none of the lists, so it gets no tag, no
            ' alignment and no format.
            Dim dcTypeName As String
            dcTypeName = CType(dc, DataGridViewColumn).ValueType.FullName
            If dcTypeName = "S" _
                Or dcTypeName = "System.String" _
                Or dcTypeName = "System.Boolean" _
                Or dcTypeName = "System.Byte" _
                Or dcTypeName = "System.Char" Then
                dc.tag = "S"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf dcTypeName = "N" _
                    Or dcTypeName = "c" _
                    Or dcTypeName = "System.Decimal" _
                    Or dcTypeName = "System.Double" _
                    Or dcTypeName = "System.Int16" _
                    Or dcTypeName = "System.Int32" _
                    Or dcTypeName = "System.Int64" _
                    Or dcTypeName = "System.SByte" _
                    Or dcTypeName = "System.Single" _
                    Or dcTypeName = "System.UInt16" _
                    Or dcTypeName = "System.UInt32" _
                    Or dcTypeName = "System.UInt64" Then
                dc.tag = "c"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim myName As String
                myName = Nothing
                myName = dc.ToString

                If myName.Contains("Count") Then
                Else
                    dc.DefaultCellStyle.Format = "N2"

                End If
            ElseIf dcTypeName = "D" _
                Or dcTypeName = "System.DateTime" _
                 Or dcTypeName = "System.TimeSpan" Then
                dc.tag = "D"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next
        '======================================================================================
        For Each dc As Object In DataGridView9.Columns
            ' DataGridView9: Double and Single go to the same "c" branch as Decimal, so a Double
            ' 2.5678 shows as 2.57 unless the column name contains Count.
            Dim dcTypeName As String
            dcTypeName = CType(dc, DataGridViewColumn).ValueType.FullName
            If dcTypeName = "S" _
                Or dcTypeName = "System.String" _
                Or dcTypeName = "System.Boolean" _
                Or dcTypeName = "System.Byte" _
                Or dcTypeName = "System.Char" Then
                dc.tag = "S"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf dcTypeName = "N" _
                    Or dcTypeName = "c" _
                    Or dcTypeName = "System.Decimal" _
                    Or dcTypeName = "System.Double" _
                    Or dcTypeName = "System.Int16" _
                    Or dcTypeName = "System.Int32" _
                    Or dcTypeName = "System.Int64" _
                    Or dcTypeName = "System.SByte" _
                    Or dcTypeName = "System.Single" _
                    Or dcTypeName = "System.UInt16" _
                    Or dcTypeName = "System.UInt32" _
                    Or dcTypeName = "System.UInt64" Then
                dc.tag = "c"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim myName As String
                myName = Nothing
                myName = dc.ToString
                If myName.Contains("Count") Then
                Else
                    dc.DefaultCellStyle.Format = "N2"

                End If
            ElseIf dcTypeName = "D" _
                Or dcTypeName = "System.DateTime" _
                 Or dcTypeName = "System.TimeSpan" Then
                dc.tag = "D"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next
        '======================================================================================
        For Each dc As Object In DataGridView10.Columns
            ' DataGridView10: unsigned types such as UInt64 count as numeric, so a value of 7 in a
            ' column not named with Count shows as 7.00.
            Dim dcTypeName As String
            dcTypeName = CType(dc, DataGridViewColumn).ValueType.FullName
            If dcTypeName = "S" _
                Or dcTypeName = "System.String" _
                Or dcTypeName = "System.Boolean" _
                Or dcTypeName = "System.Byte" _
                Or dcTypeName = "System.Char" Then
                dc.tag = "S"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf dcTypeName = "N" _
                    Or dcTypeName = "c" _
                    Or dcTypeName = "System.Decimal" _
                    Or dcTypeName = "System.Double" _
                    Or dcTypeName = "System.Int16" _
                    Or dcTypeName = "System.Int32" _
                    Or dcTypeName = "System.Int64" _
                    Or dcTypeName = "System.SByte" _
                    Or dcTypeName = "System.Single" _
                    Or dcTypeName = "System.UInt16" _
                    Or dcTypeName = "System.UInt32" _
                    Or dcTypeName = "System.UInt64" Then
                dc.tag = "c"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim myName As String
                myName = Nothing
                myName = dc.ToString
                If myName.Contains("Count") Then
                Else
                    dc.DefaultCellStyle.Format = "N2"

                End If
            ElseIf dcTypeName = "D" _
                Or dcTypeName = "System.DateTime" _
                 Or dcTypeName = "System.TimeSpan" Then
                dc.tag = "D"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next
        '==============================================================================================================
        For Each dc As Object In DataGridView11.Columns
            ' DataGridView11 is the grid whose loader runs for TabPage_RuleAll, and it goes
            ' through the same classification.
            Dim dcTypeName As String
            dcTypeName = CType(dc, DataGridViewColumn).ValueType.FullName
            If dcTypeName = "S" _
                Or dcTypeName = "System.String" _
                Or dcTypeName = "System.Boolean" _
                Or dcTypeName = "System.Byte" _
                Or dcTypeName = "System.Char" Then
                dc.tag = "S"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf dcTypeName = "N" _
                    Or dcTypeName = "c" _
                    Or dcTypeName = "System.Decimal" _
                    Or dcTypeName = "System.Double" _
                    Or dcTypeName = "System.Int16" _
                    Or dcTypeName = "System.Int32" _
                    Or dcTypeName = "System.Int64" _
                    Or dcTypeName = "System.SByte" _
                    Or dcTypeName = "System.Single" _
                    Or dcTypeName = "System.UInt16" _
                    Or dcTypeName = "System.UInt32" _
                    Or dcTypeName = "System.UInt64" Then
                dc.tag = "c"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim myName As String
                myName = Nothing
                myName = dc.ToString
                If myName.Contains("Count") Then
                Else
                    dc.DefaultCellStyle.Format = "N2"

                End If
            ElseIf dcTypeName = "D" _
                Or dcTypeName = "System.DateTime" _
                 Or dcTypeName = "System.TimeSpan" Then
                dc.tag = "D"
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next
        ' The Count guards keep the index 0 and index 1 lookups in range for grids with fewer
        ' columns. Any other exception here is swallowed by the empty Catch, and the assignments
        ' after the failing one are then skipped.
        Try
            ' A grid without the column, such as the grid of a stratum that was not queried, is
            ' skipped for it.
            If DataGridView1.Columns.Count > 0 Then DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView2.Columns.Count > 0 Then DataGridView2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView3.Columns.Count > 0 Then DataGridView3.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView4.Columns.Count > 0 Then DataGridView4.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView5.Columns.Count > 0 Then DataGridView5.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView6.Columns.Count > 0 Then DataGridView6.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView7.Columns.Count > 0 Then DataGridView7.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView8.Columns.Count > 0 Then DataGridView8.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView9.Columns.Count > 0 Then DataGridView9.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView10.Columns.Count > 0 Then DataGridView10.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView11.Columns.Count > 0 Then DataGridView11.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


            ' The first two columns of each grid are right-aligned regardless of type. This
            ' overrides the left alignment that a text column at index 0 or 1 got from the loops,
            ' so it must run after them. For example, a String column at index 1 ends up
            ' BottomRight, while one at index 2 stays MiddleLeft.
            If DataGridView1.Columns.Count > 1 Then DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView2.Columns.Count > 1 Then DataGridView2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView3.Columns.Count > 1 Then DataGridView3.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView4.Columns.Count > 1 Then DataGridView4.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView5.Columns.Count > 1 Then DataGridView5.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView6.Columns.Count > 1 Then DataGridView6.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView7.Columns.Count > 1 Then DataGridView7.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView8.Columns.Count > 1 Then DataGridView8.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView9.Columns.Count > 1 Then DataGridView9.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView10.Columns.Count > 1 Then DataGridView10.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView11.Columns.Count > 1 Then DataGridView11.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        Catch ex As Exception

        End Try

        ' Reached only when the unguarded steps above complete, namely the combo selection and the
        ' column loops. If one of them throws, the progress bar is not ended here.
        EndProgressBar()

        ' Nothing is tested first with Is because VB treats a Nothing string as empty in an =
        ' comparison, so it would not match "Details" and would fall through to the hand branch.
        ' Both Nothing and "Details" (any case) give the default arrow.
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
        ElseIf DisplayType = "Details" Then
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
            ' Any other DisplayType, for example "Summary", puts the hand cursor on all eleven
            ' grids.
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

        ' Brings the form to the front of the z-order once setup is finished.
        Me.BringToFront()
        '========================================
        Try
            ' And evaluates both sides, and both flags must equal "False" in any case for the page
            ' at index 11, the twelfth page, to be removed. The index is positional, so with
            ' eleven pages or fewer RemoveAt throws ArgumentOutOfRangeException and the empty
            ' Catch ignores it. A flag with any other value keeps the page.
            If (PercStatistics = "False") And (D_PercStatistics = "False") Then
                TabControl1.TabPages.RemoveAt(11)
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
