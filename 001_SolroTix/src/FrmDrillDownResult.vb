' Shows the result of a drill-down or extraction query in a grid and offers statistics,
' reformatting, saving, copying, printing and export to a new Excel worksheet. On load the query
' result is fetched through a server or local dataset filler and bound to the grid, and then
' ResultDataGridViewSettings tags each column "S", "c" or "D" from its value type. Those tags
' drive the alignment and format menus, the statistics shown for a clicked header, and right
' alignment after export. Clicking a header stores the column's tag and index in DDRTag and
' ColumnIndex, which ShowStatistics reads, and every later cell paint repeats the statistics.
' Option Compare Text makes every string comparison in the file case-insensitive, including the
' tag tests and the text Max/Min in ShowStatistics.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports System.Text
Imports System.Threading
Imports SolroTix.ExtensionMethods


Public Class FrmDrillDownResult
    ''' <summary>
    ''' Holds the loaded query result. Its first table is the grid's data source, and the Excel
    ''' export reads its column names to write the header row.
    ''' </summary>
    Private cDs As New DataSet
    Private QryStr As String
    Private Chart1 As Microsoft.Office.Tools.Excel.Chart
    ''' <summary>
    ''' Row count taken once, just after loading. The records label then reads filtered rows over
    ''' this original total.
    ''' </summary>
    Private TotalRec As Integer
    Private m_ChildFormNumber As Integer = 0
    ''' <summary>
    ''' A single generator for the form, so successive RandomRGBColor calls continue one sequence
    ''' instead of reseeding.
    ''' </summary>
    Private m_Rnd As New Random
    ''' <summary>
    ''' Type tag of the last clicked header column. It stays Nothing until a tagged column is
    ''' clicked, and while it is Nothing, cell painting does not recompute statistics.
    ''' </summary>
    Public DDRTag As String
    ''' <summary>
    ''' Grid index of the column whose statistics ShowStatistics computes. It is set together with
    ''' DDRTag.
    ''' </summary>
    Public ColumnIndex As Integer
    Dim DateFormat As String
    ''' <summary>
    ''' Created anew by SetupThePrinting before each preview, then asked by the PrintPage handler to
    ''' draw one page at a time.
    ''' </summary>
    Private MyDataGridViewPrinter As Report_DataGridViewPrinter


    ''' <summary>
    ''' Load order matters. The filter extender is detached before binding and styling and
    ''' reattached only at the end. The column tags exist only after ResultDataGridViewSettings,
    ''' which runs after binding. DateSettings runs outside the Try, so it also runs after a failed
    ''' load.
    ''' </summary>
    Private Sub FrmDrillDownResult_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Detaching the filter extender keeps it from reacting to the grid while columns are
            ' created and restyled.
            DataGridFilterExtender1.DataGridView = Nothing
            STartProgressBar()
            Stylize(Me)
            DataGridView1.AllowUserToOrderColumns = True
            Me.SuspendLayout()
            '
            ' Initialize Datasets
            '
            cDs = Nothing
            ' The painting and header-click handlers are wired before binding, so the grid's first
            ' paint already uses them.
            AddMyHandlers()
            ' When ExtractSampling holds "Extract Sampling", no query is run and the grid keeps
            ' whatever data it already has. Any other value loads DrillQryString.
            If ExtractSampling <> "Extract Sampling" Then
                ' The server flag chooses between Svr_FillDataset and this form's FillDataset.
                ' Both get the same query text and no parameters.
                If Svr_sCAAT_Active Then
                    cDs = Svr_FillDataset(DrillQryString, CommandType.Text, Nothing)
                ElseIf Not Svr_sCAAT_Active Then
                    cDs = FillDataset(DrillQryString, CommandType.Text, Nothing)
                End If
                Me.ResumeLayout()
                DataGridView1.DoubleBuffered(True)
                ' A result with no tables makes Tables(0) throw. The Catch below then ends the
                ' progress bar and shows the message.
                DataGridView1.DataSource = cDs.Tables(0)
            Else
                Me.ResumeLayout()
                DataGridView1.DoubleBuffered(True)
            End If
            ' Must follow binding, because the column tags come from each bound column's
            ' ValueType.
            ResultDataGridViewSettings()
            ' AllowUserToAddRows is off by now, so RowCount counts only data rows. For example,
            ' 250 loaded rows show "250/250 Records", and a filter leaving 40 shows "40/250
            ' Records".
            TotalRec = DataGridView1.RowCount
            lblRecords.Text = DataGridView1.RowCount & "/" & TotalRec & " Records"
            Cursor = Cursors.Default
            If ExtractSampling <> "Extract Sampling" Then
                Me.Text = ResultFormName & "- Drill Down Result"
            Else
                Me.Text = ResultFormName & "- Extraction Result"
            End If
            ' The FieldStatistics name replaces either title set above.
            If GFName = "FieldStatistics" Then
                Me.Text = "Field Statistics - Drill Down Result"
            End If

            UpDateMyStatus()
            EndProgressBar()
            ' Reattached only after the grid is bound and styled, so the filter row sees the final
            ' columns.
            DataGridFilterExtender1.DataGridView = DataGridView1
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' Replaces the date format set during styling with day, abbreviated month name and
        ' four-digit year, separated by spaces. It applies only to columns tagged "D".
        DateSettings("dd' 'MMM' 'yyyy")
        Try
            ' A missing or unreadable theme file leaves the default look.
            Call Load_Theme_Ini()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Mnu_FilterANDCase_Click(sender As Object, e As EventArgs) Handles Mnu_FilterANDCase.Click
        ' The operator decides how filters on several columns combine: here a row must match all
        ' of them.
        DataGridFilterExtender1.Operator = GridViewExtensions.LogicalOperators.[And]
    End Sub

    Private Sub Mnu_FilterORCase_Click(sender As Object, e As EventArgs) Handles Mnu_FilterORCase.Click
        ' With Or, a row stays visible when it matches any one column filter.
        DataGridFilterExtender1.Operator = GridViewExtensions.LogicalOperators.[Or]
    End Sub

    ''' <summary>
    ''' Called on every cell paint, so the label follows the filtered row count over TotalRec.
    ''' </summary>
    Private Sub UpDateMyStatus()
        DataGridFilterExtender1.FilterTextVisible = False
        lblRecords.Text = DataGridView1.RowCount & "/" & TotalRec & " Records"
    End Sub

    ''' <summary>
    ''' Runs a command and returns the filled DataSet. The demo flag and the "Consolidate Report"
    ''' function name both use a fixed local Access database file. Every other case uses a
    ''' connection string that treats its source as an Excel 12.0 workbook whose first row holds the
    ''' headers. OleDb errors are rethrown, and the Finally block disposes the connection, command
    ''' and adapter whether the fill succeeds or fails.
    ''' </summary>
    Public Function FillDataset(cmd As String, cmdType As CommandType, Optional parameters As OleDbParameter() = Nothing) As DataSet
        Dim cn As OleDbConnection = Nothing
        Dim scm As OleDbCommand = Nothing
        Dim sda As OleDbDataAdapter = Nothing
        Dim Ds As New DataSet
        Try
            Try

                If gREeCAATDemo Then
                    cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "Consolidate Report" Then
                        cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If
                cn.Open()

                scm = New OleDbCommand(cmd, cn)
                scm.CommandType = cmdType
                ' 300 seconds gives long queries ten times the 30-second default before a timeout.
                scm.CommandTimeout = 300
                AssignParameters(scm, parameters)
                sda = New OleDbDataAdapter(scm)
                sda.Fill(Ds)
                scm.Cancel()
                cn.Close()

            Catch ex As OleDbException
                ' Rethrowing keeps the original exception for the caller. Load's Catch turns it
                ' into a message box.
                Throw
            End Try
        Finally
            ' These run after a success and after a rethrown error alike. Each object is checked
            ' first, because a failure can happen before all three exist.
            If cn IsNot Nothing Then cn.Dispose()
            If scm IsNot Nothing Then scm.Dispose()
            If sda IsNot Nothing Then sda.Dispose()
        End Try
        Return Ds
    End Function

    ''' <summary>
    ''' Passing Nothing adds no parameters. Otherwise parameters are added in array order, which
    ''' matters because OleDb binds positional "?" placeholders by order, not by name.
    ''' </summary>
    Private Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters As OleDbParameter())
        If cmdParameters Is Nothing Then Return
        For Each p As OleDbParameter In cmdParameters
            cmd.Parameters.Add(p)
        Next
    End Sub

    ''' <summary>
    ''' Applies the global display options to the bound grid. It tags columns by type and sets
    ''' alignment and formats per tag, then enforces a minimum width. Other methods depend on the
    ''' tags it stores in Column.Tag.
    ''' </summary>
    Public Sub ResultDataGridViewSettings()

        ' Columns are sized to their content first. The loop at the end then only widens columns
        ' that come out narrower than 100 pixels.
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        DataGridView1.AllowUserToOrderColumns = True
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToResizeRows = True
        DataGridView1.AllowUserToResizeColumns = True
        DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Black
        DataGridView1.RowHeadersDefaultCellStyle.BackColor = Color.Black
        DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue
        DataGridView1.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
        ' This second assignment replaces the LightSteelBlue set two lines above, so the
        ' results-grid back colour is the one that shows.
        DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
        DataGridView1.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
        DataGridView1.ForeColor = gOptionsMainGrid_ForeColor
        DataGridView1.Font = gOptionsResultsGrid_Font


        ' Options "0" and "2" give Raised borders, "1" Single. Any value outside "0" to "10" gives Single.
        Select Case gOptionsMainGrid_GridLines
            Case Is = "0"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            Case Is = "1"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
            Case Is = "2"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            Case Is = "3"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            Case Is = "4"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.None
            Case Is = "5"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            Case Is = "6"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
            Case Is = "7"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
            Case Is = "8"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            Case Is = "9"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
            Case Is = "10"
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
            Case Else
                DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
        End Select
        ' The tag comes from the .NET type of the bound column. Text, Boolean, Byte and Char give
        ' "S", every numeric type gives "c", and DateTime or TimeSpan give "D". A column of any
        ' other type, such as a Guid, gets no tag and is skipped by the formatting below, by the
        ' menus and by ShowStatistics.
        For Each DC As Object In Me.DataGridView1.Columns()
            Select Case CType(DC, DataGridViewColumn).ValueType.FullName
                Case Is = "S", "System.String", "System.Boolean", "System.Byte" _
                        , "System.Char"
                    DC.tag = "S"
                Case Is = "N", "c", "System.Decimal", "System.Double", "System.Int16" _
                        , "System.Int32", "System.Int64", "System.SByte", "System.Single" _
                        , "System.UInt16", "System.UInt32", "System.UInt64"
                    DC.tag = "c"
                Case Is = "D", "System.DateTime", "System.TimeSpan"
                    DC.tag = "D"
            End Select
        Next


        For Each DG As DataGridViewColumn In DataGridView1.Columns
            ' Sorting is off while styling. A header click later switches every column to
            ' Automatic.
            DG.SortMode = DataGridViewColumnSortMode.NotSortable
            ' The numeric option strings match DataGridViewContentAlignment values: MiddleLeft is
            ' 16, MiddleCenter is 32 and MiddleRight is 64. The words Left and Right are accepted
            ' as well.
            If DG.Tag = "N" Or DG.Tag = "c" Then
                If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                    DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                    DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                End If
                ' The global numeric pattern applies until a decimal-places menu replaces it
                ' through NumericSettings.
                DataGridView1.Columns(DG.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                ' Numeric columns default to right-aligned only when the option above left the
                ' alignment NotSet.
                If DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ElseIf DG.Tag = "S" Then
                ' String alignment uses the same 16/64 codes, read from its own option.
                If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                    DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                    DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                End If

                ' Wrapping lets long text grow the row height instead of being cut at the column
                ' edge.
                DG.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                Select Case DG.Index
                    Case Else
                        If gOptionsMainGrid_Case = "Upper Case" Then
                        ElseIf gOptionsMainGrid_Case = "Lower Case" Then
                        End If
                End Select
                ' String columns default to left-aligned only when the option above left NotSet.
                If DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            ElseIf DG.Tag = "D" Then
                'View date format
                If gOptionsMainGrid_DateAlignment.ToString = "16" Or gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                    ' Unlike the other types, dates also accept Center (32), and any unrecognised
                    ' value goes straight to MiddleRight.
                    DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gOptionsMainGrid_DateAlignment.ToString = "64" Or gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                    DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf gOptionsMainGrid_DateAlignment.ToString = "32" Or gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                    DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Else
                    DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If

                ' In VB an empty string also equals Nothing, so an empty option falls back to
                ' "dd-MM-yyyy" too.
                If gOptionsMainGrid_Date = Nothing Then
                    DataGridView1.Columns(DG.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                Else
                    DataGridView1.Columns(DG.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                End If
                ' Date columns default to right-aligned only when the option above left NotSet.
                ' They show as "MM/dd/yyyy" here. Load then applies its own date format.
                If DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then DG.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DG.DefaultCellStyle.Format = "MM/dd/yyyy"

            End If
        Next

        ' Enforces a minimum width of 100 pixels. A 60-pixel column becomes 100, and a 140-pixel
        ' column stays 140.
        For Each c As DataGridViewColumn In DataGridView1.Columns
            If c.Width > 100 Then
            Else
                c.Width = 100
            End If

        Next

    End Sub


    ''' <summary>
    ''' A failure to attach a handler is only written to the console, and the form carries on
    ''' without that handler.
    ''' </summary>
    Private Sub AddMyHandlers()
        Try
            AddHandler DataGridView1.CellPainting, AddressOf DataGridView1_CellPainting
            AddHandler DataGridView1.ColumnHeaderMouseClick, AddressOf DataGridView1_ColumnHeaderMouseClick
            AddHandler DataGridView1.RowPostPaint, AddressOf DataGridView1_RowPostPaint

        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' For data cells in columns whose name starts with "PercentageOf", the header text becomes the
    ''' "%_" form, for example "PercentageOfSales" becomes "%_Sales". The cell is then drawn by
    ''' Bar.PintaDegradado and marked handled, so the default painting is skipped. A name shorter
    ''' than 12 characters makes Substring throw, and the empty Catch lets that cell paint normally.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        Try

            If (e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0) Then
                If DataGridView1.Columns(e.ColumnIndex).Name.Substring(0, 12) = "PercentageOf" Then
                    DataGridView1.Columns(e.ColumnIndex).HeaderText = DataGridView1.Columns(e.ColumnIndex).Name.Replace("PercentageOf", "%_")
                    ' The colour is new on each paint, so a cell can change colour when it
                    ' repaints. CInt rounds to even, so 12.5 is passed as 12 and 13.5 as 14.
                    Bar.PintaDegradado(RandomRGBColor(), e, CInt(e.Value))
                    e.Handled = True
                    DataGridView1.Columns(e.ColumnIndex).DefaultCellStyle.Format = "f2"

                End If
            End If
        Catch

        End Try
        ' These run after every painted cell, header cells included, so the status and statistics
        ' labels follow filtering. Each call makes ShowStatistics walk the whole clicked column
        ' again.
        UpDateMyStatus()
        If DDRTag <> Nothing Then
            ShowStatistics()
        End If
    End Sub

    Private Sub DataGridView1_CellFormatting(ByVal sender As Object,
        ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
    End Sub

    ''' <summary>
    ''' Random.Next excludes its upper bound, so each channel falls in 0 to 254. Alpha 255 makes the
    ''' colour fully opaque.
    ''' </summary>
    Public Function RandomRGBColor() As Color
        Return Color.FromArgb(255, m_Rnd.Next(0, 255), m_Rnd.Next(0, 255), m_Rnd.Next(0, 255))
    End Function

    ''' <summary>
    ''' Computes a summary of the column at ColumnIndex, with the branch chosen by DDRTag. The text
    ''' branch counts non-empty cells and finds text Max/Min. The numeric branch gives count, sum,
    ''' Max, Min and average. The date branch gives count, latest and earliest day, and a count per
    ''' month. The text and numeric branches write to lblStat, while the date branch writes to
    ''' lblRecords. Any error inside a branch is swallowed and leaves the label empty.
    ''' </summary>
    Public Sub ShowStatistics()
        Dim gTotal As Double = 0.0
        Dim gAvg As Double = 0.0
        Dim gRecordCount As Double = 0.0
        Dim gNullCount As Double = 0.0
        Dim gMin As Double = 0.0
        Dim gMax As Double = 0.0
        Dim gNonZeroCount As Double = 0.0

        Dim gMinLen As Double = 0.0
        Dim gMaxLen As Double = 0.0
        Dim gAvgLen As Double = 0.0

        'Get min and max date
        Dim gMinDate As Double = 0.0
        Dim gMaxDate As Double = 0.0
        Dim gAvgDate As Double = 0.0

        'Date Specific to get in which month maximum population
        Dim g1MCount As Double = 0.0
        Dim g2MCount As Double = 0.0
        Dim g3MCount As Double = 0.0
        Dim g4MCount As Double = 0.0
        Dim g5MCount As Double = 0.0
        Dim g6MCount As Double = 0.0
        Dim g7MCount As Double = 0.0
        Dim g8MCount As Double = 0.0
        Dim g9MCount As Double = 0.0
        Dim g10MCount As Double = 0.0
        Dim g11MCount As Double = 0.0
        Dim g12MCount As Double = 0.0

        ' The column name is used as the cell key for every row read below.
        Dim lbl As String = DataGridView1.Columns(ColumnIndex).Name
        Dim tag As String = DDRTag

        ' With Option Compare Text these Case strings match regardless of letter case.
        Select Case tag
            Case Is = "S", "System.String", "System.Boolean", "System.Byte" _
                    , "System.Char"
                lblStat.Text = Nothing
                Try
                    Dim MyValueMax As Object
                    Dim MyValeMin As Object
                    Dim MyValue As Object
                    Dim MyCount As Object
                    Try
                        ' Both seeds start from the first row. With no rows the read throws and
                        ' the seed becomes 0, and the loop below then never runs.
                        MyValueMax = DataGridView1.Rows(0).Cells(lbl).Value
                    Catch
                        MyValueMax = 0
                    End Try
                    Try
                        MyValeMin = DataGridView1.Rows(0).Cells(lbl).Value
                    Catch
                        MyValeMin = 0
                    End Try

                    For r As Integer = 0 To DataGridView1.RowCount - 1 Step 1
                        Try
                            MyValue = DataGridView1.Rows(r).Cells(lbl).Value
                            ' DBNull gives "" from ToString, and in VB "" equals Nothing, so both
                            ' empty text and DBNull count as empty. A cell whose Value is Nothing
                            ' throws here and is counted as empty by the Catch.
                            If MyValue.ToString = Nothing Then
                                MyCount = 0
                            Else
                                MyCount = 1
                            End If

                        Catch ex As Exception
                            MyValue = 0
                            MyCount = 0
                        End Try
                        ' Despite its name, gNullCount adds up the non-empty cells in this branch.
                        gNullCount += MyCount 'Summation of population value, count the population
                        If MyCount = 1 Then
                            ' Option Compare Text makes these string comparisons case-insensitive.
                            ' They order text, not numbers, so "9" counts as greater than "10".
                            ' Empty cells are skipped, and the first non-empty value replaces both seeds.
                            If gNullCount > 1 AndAlso MyValueMax.ToString > MyValue.ToString Then
                            Else
                                MyValueMax = MyValue.ToString
                            End If
                            If gNullCount > 1 AndAlso MyValeMin.ToString < MyValue.ToString Then
                            Else
                                MyValeMin = MyValue.ToString
                            End If

                        Else

                        End If

                    Next

                    ' Rows minus non-empty cells gives the empty count shown as null values. For
                    ' example, 100 rows with 92 filled give 8. The "#,#" format prints a count of
                    ' 0 as blank.
                    gRecordCount = DataGridView1.Rows.Count - gNullCount.ToString
                    lblStat.Text = "Count Of Null Values:   " & gRecordCount.ToString("#,#").ToString & "                             Count of Non-Null Values:   " & gNullCount.ToString("#,#").ToString & "                          Maximum Value:  " & MyValueMax.ToString & "            Minimum Value:     " & MyValeMin.ToString & ""

                    lblStat.Visible = True
                Catch ex As Exception

                End Try
            ' Numeric branch. The seeds and each value are converted to Double when read from the
            ' cell.
            Case Is = "N", "c", "System.Decimal", "System.Double", "System.Int16" _
                    , "System.Int32", "System.Int64", "System.SByte", "System.Single" _
                    , "System.UInt16", "System.UInt32", "System.UInt64"
                lblStat.Text = Nothing
                Try
                    Dim MyValueMax As Double
                    Dim MyValeMin As Double
                    Dim MyValue As Double
                    Dim MyCount As Double
                    Try
                        ' If the first cell cannot convert, for example DBNull, the seeds become
                        ' the extreme Double values, so the first real value replaces them.
                        MyValueMax = DataGridView1.Rows(0).Cells(lbl).Value
                    Catch
                        MyValueMax = Double.MinValue

                    End Try
                    Try
                        MyValeMin = DataGridView1.Rows(0).Cells(lbl).Value
                    Catch
                        MyValeMin = Double.MaxValue
                    End Try

                    For r As Integer = 0 To DataGridView1.RowCount - 1 Step 1
                        Try
                            ' A value that cannot convert to Double, such as DBNull, is skipped: it
                            ' is not summed, counted or compared for Min/Max.
                            MyValue = DataGridView1.Rows(r).Cells(lbl).Value
                            MyCount = 1
                        Catch ex As Exception
                            MyValue = 0
                            MyCount = 0
                            Continue For
                        End Try
                        ' Only values that converted reach this point, so the sum and the count
                        ' cover the same cells.
                        gTotal = gTotal + MyValue 'Summation of population value, count the population
                        gNullCount = gNullCount + MyCount
                        'Get the Min and Max Values
                        If MyValueMax <= MyValue Then
                            MyValueMax = MyValue
                        End If
                        If MyValeMin >= MyValue Then
                            MyValeMin = MyValue
                        End If
                    Next

                    'Call for the average value
                    gAvg = CDec(gTotal / gNullCount)
                    ' The average is rounded to two places. For example, a sum of 1023 over 50
                    ' values gives 20.46. With no convertible values, 0/0 gives NaN, and CDec
                    ' throws on it, so the outer Catch leaves lblStat empty.
                    gAvg = CDec(Math.Round(CDec(gAvg), 2))

                    ' Sums of percentage columns are rounded to a whole number before display.
                    If lbl.Contains("PercentageOf") Then
                        gTotal = Math.Round(gTotal)
                    End If
                    ' The "#,#" format shows zero as an empty string and drops all decimals. The
                    ' Avg uses "#,0.##", so an Avg of 20.46 displays as 20.46.
                    lblStat.Text = "                             " & "Count: " & gNullCount.ToString("#,#").ToString & "             " & "Sum: " & gTotal.ToString("#,#").ToString & "             " & "Max: " & MyValueMax.ToString("#,#").ToString & "            " & "Min: " & MyValeMin.ToString("#,#").ToString & "            " & "Avg: " & gAvg.ToString("#,0.##").ToString
                    lblStat.Visible = True
                Catch ex As Exception

                End Try

            ' Date branch. Every cell is read as a Date, and cells that fail are skipped.
            Case Is = "D", "System.DateTime", "System.TimeSpan"
                Dim m1Count As Integer = 0
                Dim m2Count As Integer = 0
                Dim m3Count As Integer = 0
                Dim m4Count As Integer = 0
                Dim m5Count As Integer = 0
                Dim m6Count As Integer = 0
                Dim m7Count As Integer = 0
                Dim m8Count As Integer = 0
                Dim m9Count As Integer = 0
                Dim m10Count As Integer = 0
                Dim m11Count As Integer = 0
                Dim m12Count As Integer = 0
                lblStat.Text = Nothing

                Try
                    Dim MyValueMax As Date
                    Dim MyValeMin As Date
                    Dim MyValue As Date
                    Dim MyCount As Double
                    Try
                        ' The seed is read through its text form and converted back to a Date. If
                        ' reading fails, the extreme Date values are used, so the first valid date
                        ' replaces them.
                        MyValueMax = DataGridView1.Rows(0).Cells(lbl).Value.ToString
                    Catch
                        MyValueMax = Date.MinValue
                    End Try
                    Try
                        MyValeMin = DataGridView1.Rows(0).Cells(lbl).Value
                    Catch
                        MyValeMin = Date.MaxValue
                    End Try

                    ' A cell that cannot be read as a date is skipped: it is not counted, not added
                    ' to a month and takes no part in Max/Min.
                    For r As Integer = 0 To DataGridView1.RowCount - 1 Step 1
                        'Check the value is date or not
                        Try
                            ' DBNull and values that cannot convert to Date throw here and go to
                            ' the Catch.
                            MyValue = DataGridView1.Rows(r).Cells(lbl).Value
                            ' Months are matched by the date's month number, whatever the culture's
                            ' month names.
                            MyCount = 1
                        Catch ex As Exception
                            MyValue = Today
                            MyCount = 0
                            Continue For
                        End Try
                        'check month of the date
                        If MyValue.Month = 1 Then
                            ' Exactly one month counter rises per valid date, so the twelve
                            ' counters always add up to the count.
                            m1Count = m1Count + 1
                        ElseIf MyValue.Month = 2 Then
                            m2Count = m2Count + 1
                        ElseIf MyValue.Month = 3 Then
                            m3Count = m3Count + 1
                        ElseIf MyValue.Month = 4 Then
                            m4Count = m4Count + 1
                        ElseIf MyValue.Month = 5 Then
                            m5Count = m5Count + 1
                        ElseIf MyValue.Month = 6 Then
                            m6Count = m6Count + 1
                        ElseIf MyValue.Month = 7 Then
                            m7Count = m7Count + 1
                        ElseIf MyValue.Month = 8 Then
                            m8Count = m8Count + 1
                        ElseIf MyValue.Month = 9 Then
                            m9Count = m9Count + 1
                        ElseIf MyValue.Month = 10 Then
                            m10Count = m10Count + 1
                        ElseIf MyValue.Month = 11 Then
                            m11Count = m11Count + 1
                        ElseIf MyValue.Month = 12 Then
                            m12Count = m12Count + 1
                        End If
                        ' In this branch gNullCount is the number of valid dates.
                        gNullCount = gNullCount + MyCount
                        'get the max and min date
                        If DateDiff(DateInterval.Day, MyValueMax, MyValue) <= 0 Then
                        Else
                            ' DateDiff in days ignores the time of day. The maximum therefore
                            ' moves only to a strictly later day, and the minimum below only to a
                            ' strictly earlier one.
                            MyValueMax = MyValue
                        End If
                        If DateDiff(DateInterval.Day, MyValeMin, MyValue) >= 0 Then
                        Else
                            MyValeMin = MyValue
                        End If

                    Next

                    ' In a single-line If, both statements after the colon depend on the
                    ' condition, so with no valid dates both Max and Min show today.
                    If gNullCount = 0 Then MyValueMax = Today : MyValeMin = Today
                    ' The date summary replaces the records text in lblRecords until the next
                    ' UpDateMyStatus call writes the count again. Months with no dates print
                    ' blank, because "#,#" shows 0 as empty.
                    lblRecords.Text = "     " & "Count: " & gNullCount.ToString("#,#").ToString & "     " & "Max: " & MyValueMax.ToString("dd MMMM yyyy").ToString & "        " & "Min: " & MyValeMin.ToString("dd MMMM yyyy").ToString & "    " & "Populations in Jan: " & m1Count.ToString("#,#").ToString & "    " & "Feb: " & m2Count.ToString("#,#").ToString & "    " & "March: " & m3Count.ToString("#,#").ToString & "    " & "April: " & m4Count.ToString("#,#").ToString & "    " & "May: " & m5Count.ToString("#,#").ToString & "    " & "June: " & m6Count.ToString("#,#").ToString & "    " & "July: " & m7Count.ToString("#,#").ToString & "    " & "August: " & m8Count.ToString("#,#").ToString & "    " & "September: " & m9Count.ToString("#,#").ToString & "    " & "October: " & m10Count.ToString("#,#").ToString & "    " & "November: " & m11Count.ToString("#,#").ToString & "    " & "December: " & m12Count.ToString("#,#").ToString & ""

                    lblStat.Visible = True
                Catch ex As Exception

                End Try
        End Select
    End Sub

    ''' <summary>
    ''' A header click turns on automatic sorting for every column, selects that single column, and
    ''' records its tag and index. The statistics are then computed at once.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
        For Each a As DataGridViewColumn In DataGridView1.Columns
            a.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        With DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True

        ' Tag is an Object, so an untagged column leaves DDRTag as Nothing, and ShowStatistics
        ' then matches no branch.
        DDRTag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        'Populate Stat Label
        ShowStatistics()

    End Sub
    ''' <summary>
    ''' Shows the records label and puts the grid back to cell selection after a full-row Select
    ''' All.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs)
        lblRecords.Visible = True
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
    End Sub

    ''' <summary>
    ''' Columns only grow, to the preferred width of the rows now on screen, and never shrink while
    ''' scrolling.
    ''' </summary>
    Private Sub DataGridView1_Scroll(sender As Object, e As ScrollEventArgs)

        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For Each c As DataGridViewColumn In DataGridView1.Columns
            ' Compare the current width with the preferred width
            If c.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True) > c.Width Then
                ' Use the preferred width
                c.Width = c.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws a 1-based row number in each row header. The string is left-padded with spaces to the
    ''' length of the grid's ToString text, and the padding is trimmed before drawing. The measured
    ''' height of the padded text centres the number vertically. The header width is set to 50
    ''' pixels on every row paint.
    ''' </summary>
    Private Sub DataGridView1_RowPostPaint(ByVal sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint
        Dim strRowNumber As Integer = sender.ToString().Length
        Dim sb As StringBuilder = New StringBuilder(strRowNumber)
        sb.Append(e.RowIndex + 1)

        While sb.Length < strRowNumber
            sb.Insert(0, " ")
        End While

        Dim size As SizeF = e.Graphics.MeasureString(sb.ToString(), Me.Font)
        DataGridView1.RowHeadersWidth = 50
        e.Graphics.DrawString(Trim(sb.ToString), Me.Font, SystemBrushes.ControlText, e.RowBounds.Location.X + 15, e.RowBounds.Location.Y + ((e.RowBounds.Height - size.Height) / 2))
    End Sub

    ''' <summary>
    ''' Writes every grid row as tab-separated text without a header row. Each value is followed by
    ''' a space and a tab, DBNull becomes an empty string, and the stream opens in append mode, so
    ''' an existing file grows instead of being replaced. If the dialog returns no file name (or an
    ''' empty one), nothing is written.
    ''' </summary>
    Private Sub MenuSaveAs_Click(sender As Object, e As EventArgs) Handles MenuSaveAs.Click
        Dim MyForm As New FrmSaveAs
        MyForm.ShowDialog()
        Dim FName As String = SavaAsFilename
        Dim FExt As String = SaveAsFileExt
        If FName = Nothing Then
            Exit Sub
        End If

        '*****************************************************************************************************
        'Do not change the following code for SAVE AS  Method 2 for all modules
        '*****************************************************************************************************
        Dim myFileName As String = FName
        Dim Columnname1 As String = ""
        Dim RowCount As Integer = 0
        Dim ColCount As Integer = 0
        Dim myFile As System.IO.StreamWriter
        Dim ColumnValues1 As String
        Try
            myFile = New System.IO.StreamWriter(myFileName, True)
            For RowCount = 0 To DataGridView1.Rows.Count - 1
                For ColCount = 0 To DataGridView1.Columns.Count - 1
                    If TypeOf (DataGridView1(ColCount, RowCount).Value) IsNot System.DBNull Then
                        ' Assigning the cell Object to a String uses VB conversion, so numbers and
                        ' dates are written in their default text form.
                        ColumnValues1 = DataGridView1(ColCount, RowCount).Value
                    Else
                        ColumnValues1 = ""
                    End If
                    Columnname1 = Columnname1 & ColumnValues1 & " " & vbTab
                Next
                myFile.WriteLine(Columnname1)
                Columnname1 = ""
            Next
            myFile.Close()
            MessageBox.Show("File Saved Successfully", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Finally
            ' Also runs after the Close on success. Closing a StreamWriter a second time has no
            ' further effect.
            If myFile IsNot Nothing Then myFile.Close()
        End Try

        '*****************************************************************************************************
        'End of Code for SAVE AS   for all modules
        '*****************************************************************************************************
    End Sub


    ''' <summary>
    ''' Exports the grid to a new worksheet placed after the active one. Row 1 gets the column names
    ''' and every cell is written as text. The whole grid is then pasted again from the clipboard
    ''' over A2. After that the sheet is formatted, numeric and date columns are right-aligned, and
    ''' columns with "Perc", "%_" or "Sum" headers get the Comma style. Finally the form closes.
    ''' </summary>
    Private Sub MenuExcel_Click(sender As Object, e As EventArgs) Handles MenuExcel.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()
        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        STartProgressBar()
        Dim c As Object
        ' Passing only the After argument places the new sheet after the current active sheet, and
        ' the new sheet becomes the active one.
        c = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Dim jj As String
        Dim tbname1 = GFName
        Try
            ' If naming the sheet fails, the progress bar ends, but the export continues on the
            ' default sheet name.
            jj = ListOfSheetNames(tbname1)
            Globals.ThisAddIn.Application.ActiveSheet.Name = jj
        Catch ex As Exception
            EndProgressBar()
        End Try

        'Copying table column name as heading
        For col = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, col + 1) = cDs.Tables(0).Columns(col).ToString
            jj = cDs.Tables(0).Columns(col).ToString

        Next

        ' Collects the 0-based indices of numeric and date columns, which are right-aligned after
        ' pasting.
        Dim colarray As New ArrayList
        Try
            For Each DC As DataGridViewColumn In DataGridView1.Columns
                If DC.Tag = "N" Or DC.Tag = "c" Or DC.Tag = "D" Then
                    colarray.Add(DC.Index)
                End If
            Next
        Catch ex As Exception
            EndProgressBar()
        End Try

        Dim s As String = Nothing
        ' Row 1 holds the headers, so grid row r goes to sheet row r + 2, and grid column c to
        ' sheet column c + 1. The leading apostrophe makes Excel keep each value as text. A
        ' Nothing value throws on ToString, and the Catch then writes an apostrophe-only cell.
        For row = 0 To DataGridView1.Rows.Count - 1
            s = Nothing
            For col = 0 To DataGridView1.Columns.Count - 1
                Try
                    s = DataGridView1.Rows(row).Cells(col).Value.ToString
                    s = s.Replace(vbCr, "")
                    If s.Contains(".") Then
                        ' n1 is a Decimal, so "{0:n}" gives group separators and two decimals. The
                        ' grid cell itself is overwritten with that text.
                        Dim n1 As Decimal = CDec(s)
                        ' With a culture that groups with commas, "1234.5" becomes "1,234.50".
                        ' Text with a dot that is not a number, such as "a.b", makes CDec throw,
                        ' and the raw value is written instead.
                        DataGridView1.Rows(row).Cells(col).Value = String.Format("{0:n}", n1)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = "'" & DataGridView1.Rows(row).Cells(col).Value
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = "'" & DataGridView1.Rows(row).Cells(col).Value
                    End If

                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = "'" & DataGridView1.Rows(row).Cells(col).Value

                End Try
            Next
        Next
        Try
            ' Unmerging every cell lets the paste below fill a plain grid of cells.
            Globals.ThisAddIn.Application.Cells.Select()
            Globals.ThisAddIn.Application.Selection.UnMerge()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
        Catch ex As Exception
        End Try

        Dim objActiveSheet, objMissing

        objActiveSheet = Globals.ThisAddIn.Application.ActiveSheet
        objMissing = System.Reflection.Missing.Value

        objActiveSheet.Range("A1", objMissing).entirerow.font.bold = True

        ' The clipboard text uses tabs between cells and CR LF between rows. Removing every
        ' carriage return leaves line feeds as row breaks, and also removes carriage returns
        ' inside cell values.
        DataGridView1.SelectAll()
        DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

        Dim strCopiedText As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)

        strCopiedText = strCopiedText.Replace(Microsoft.VisualBasic.vbCr, "")
        Clipboard.SetText(strCopiedText, TextDataFormat.UnicodeText)

        ' The target range is sized to the grid. For example, 3 columns and 10 rows give "A2:C11",
        ' so the paste overwrites the cells written one by one above.
        objActiveSheet.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, objMissing).Select()

        ' The paste waits five seconds after the clipboard is set.
        Thread.Sleep(5000)
        objActiveSheet.Paste()
        Clipboard.Clear()

        objActiveSheet = Nothing
        releaseObject1(objActiveSheet)

        ' Colour index 33 sets the sheet tab colour. Selecting row 2 before freezing panes keeps
        ' header row 1 in view while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Try
            ' The grid indices are 0-based, so 1 is added to get the Excel column number.
            For col = 0 To colarray.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.columns(colarray(col) + 1).select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            Next
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Catch ex As Exception

        End Try

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Dim strPercent As String = Nothing
            ' Header cells are scanned from column 50 down to column 1, so columns beyond 50 are
            ' never examined. An empty header makes Contains throw on Nothing, and that column is
            ' skipped.
            Dim r As Integer = 50
            Do

                strPercent = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, r).Value
                Try
                    If strPercent.Contains("Perc") Or strPercent.Contains("%_") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, r).Select
                        Dim RR = Globals.ThisAddIn.Application.Selection.Address
                        RR = REMOVEALPHA(RR)

                        ' The column to style comes from the header cell's address after
                        ' REMOVEALPHA, and the Comma style is applied to the whole column.
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & "" & RR & "" & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    ElseIf strPercent.Contains("Sum") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, r).Select
                        Dim RR = Globals.ThisAddIn.Application.Selection.Address
                        RR = REMOVEALPHA(RR)

                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & "" & RR & "" & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    End If
                Catch ex As Exception

                End Try

                r = r - 1
            Loop While r >= 1
            Globals.ThisAddIn.Application.Cells(1, 1).Select
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
        End Try
        ' The form closes only after the sheet is finished, and screen updating is switched back
        ' on last.
        EndProgressBar()
        Me.Close()
        EnableDisableMenuAfterExcelView()
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    ''' <summary>
    ''' Turns a 1-based column number into Excel letters, up to two letters. 1 gives "A" and 26
    ''' gives "Z". 27 becomes 26 after the decrement, so 26 \ 26 = 1 gives "A" and 26 Mod 26 = 0
    ''' gives "A", making "AA". 702 gives "ZZ". 0, negative numbers and anything above 702 give "-".
    ''' </summary>
    Private Function ConvertToLetter(ByVal num As Integer) As String
        num -= 1
        If num < 0 Or num >= 702 Then Return "-"
        If num < 26 Then
            Return Chr(num + 65)
        Else
            Return Chr(num \ 26 + 64) & Chr(num Mod 26 + 65)
        End If
    End Function

    ''' <summary>
    ''' ReleaseComObject errors are swallowed, and a garbage collection is always forced. Setting
    ''' obj to Nothing changes only this ByVal copy, not the caller's variable.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Puts the grid on the clipboard as text: a header line of column names, then one line per
    ''' row, with tabs between values and CR LF after each line. If the grid cannot be converted to
    ''' a table, the clipboard is left unchanged.
    ''' </summary>
    Private Sub MenuCopy_Click(sender As Object, e As EventArgs) Handles MenuCopy.Click
        Dim dt As New DataTable
        dt = DataGridViewToDataTable(DataGridView1, GFName)
        If dt Is Nothing Then Exit Sub

        Dim s As String = ""
        For Each c As DataColumn In dt.Columns
            ' The last column is found by reference, so only it ends the header line with CR LF.
            If c Is dt.Columns(dt.Columns.Count - 1) Then
                s &= c.ColumnName & vbCrLf
            Else
                s &= c.ColumnName & vbTab
            End If
        Next
        Dim i As Integer = 0

        For Each dr As DataRow In dt.Rows
            ' Rows are read by the counter i, which moves in step with the For Each, so dr and
            ' dt.Rows(i) are the same row.
            Dim r As Object() = dt.Rows(i).ItemArray
            For x As Integer = 0 To r.Length - 1
                If x = r.Length - 1 Then
                    s &= r(x)
                Else
                    s &= r(x) & vbTab
                End If
            Next
            s &= vbCrLf
            i += 1
        Next
        Clipboard.SetText(s)

    End Sub

    ''' <summary>
    ''' Turns sorting off, switches the grid to full-row multi-select and selects everything, then
    ''' turns automatic sorting back on and selects everything again.
    ''' </summary>
    Private Sub MenuSelectAll_Click(sender As Object, e As EventArgs) Handles MenuSelectAll.Click
        For Each DC As DataGridViewColumn In DataGridView1.Columns
            DC.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.MultiSelect = True
        DataGridView1.SelectAll()

        For Each DC As DataGridViewColumn In DataGridView1.Columns
            DC.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        DataGridView1.SelectAll()
    End Sub

    ''' <summary>
    ''' Copies the grid into a new DataTable, one column per grid column under the same name. New
    ''' DataColumns keep the default String type, so each cell value is stored as text, and DBNull
    ''' stays DBNull. Any error, such as two grid columns with the same name, returns Nothing
    ''' instead of a partial table.
    ''' </summary>
    Public Function DataGridViewToDataTable(ByVal dtg As DataGridView, Optional ByVal DataTableName As String = "myDataTable") As DataTable
        Try
            Dim dt As New DataTable(DataTableName)
            Dim dr As DataRow
            Dim ColumnsDataGridToDataTable As Integer = dtg.ColumnCount - 1
            For Each DC As DataGridViewColumn In dtg.Columns
                Dim DCDataTable As New DataColumn
                DCDataTable.ColumnName = DC.Name
                dt.Columns.Add(DCDataTable)
            Next
            For Each gridRow As DataGridViewRow In dtg.Rows
                dr = dt.NewRow
                For i = 0 To ColumnsDataGridToDataTable
                    dr(i) = gridRow.Cells(i).Value
                Next
                dt.Rows.Add(dr)
            Next
            Return dt
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Opens the help file's table of contents. The Index and Search handlers below differ only in
    ''' the navigator, and failures are silently ignored.
    ''' </summary>
    Private Sub MenuHelpContent_Click(sender As Object, e As EventArgs)
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.TableOfContents, "")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuHelpIndex_Click(sender As Object, e As EventArgs)
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Index, "")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuHelpSearch_Click(sender As Object, e As EventArgs)
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Find, "")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens a web page through the system's default handler for the address. The three handlers
    ''' below do the same for other pages.
    ''' </summary>
    Private Sub MenuFAQ_Click(sender As Object, e As EventArgs)
        System.Diagnostics.Process.Start("https://www.audittools.example/softcaat/faq.html")
    End Sub

    Private Sub MenuSupport_Click(sender As Object, e As EventArgs)
        System.Diagnostics.Process.Start("https://www.audittools.example/softcaat/online.html")
    End Sub

    Private Sub MenuFeedBack_Click(sender As Object, e As EventArgs)
        System.Diagnostics.Process.Start("https://www.audittools.example/softcaat/feedback.html")
    End Sub

    Private Sub MenuContectUs_Click(sender As Object, e As EventArgs)
        System.Diagnostics.Process.Start("https://www.audittools.example/softcaat/contact.html")
    End Sub

    ''' <summary>
    ''' The About dialog is modal and is disposed as soon as it closes.
    ''' </summary>
    Private Sub MenuAboutUs_Click(sender As Object, e As EventArgs)
        Dim MyForm As New FrmUs
        MyForm.ShowDialog()
        MyForm.Dispose()
    End Sub

    Private Sub MenuClose_Click(sender As Object, e As EventArgs) Handles MenuClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each menu passes the number of decimal places in the resulting pattern (0, 1 or 2) and
    ''' whether to use thousands separators.
    ''' </summary>
    Private Sub MnuDecimal0_Click(sender As Object, e As EventArgs) Handles MenuSDecimal0.Click
        NumericSettings(0, False)
    End Sub

    Private Sub MnuDecimal0Comma_Click(sender As Object, e As EventArgs) Handles MenuSDecimal0Comma.Click
        NumericSettings(0, True)
    End Sub

    Private Sub MnuDecimal2_Click(sender As Object, e As EventArgs) Handles MenuSDecimal2.Click
        NumericSettings(1, False)
    End Sub

    Private Sub MnuDecimal2Comma_Click(sender As Object, e As EventArgs) Handles MenuSDecimal2Comma.Click
        NumericSettings(1, True)
    End Sub

    Private Sub MnuDecimal3_Click(sender As Object, e As EventArgs) Handles MenuSDecimal3.Click
        NumericSettings(2, False)
    End Sub

    Private Sub MnuDecimal3Comma_Click(sender As Object, e As EventArgs) Handles MenuSDecimal3Comma.Click
        NumericSettings(2, True)
    End Sub

    Private Sub MnuDate1_Click(sender As Object, e As EventArgs) Handles MenuDate1.Click
        DateSettings("dd' 'MMM' 'yyyy")
    End Sub

    Private Sub MnuDate2_Click(sender As Object, e As EventArgs) Handles MenuDate2.Click
        DateSettings("dd'-'MM'-'yyyy")
    End Sub

    Private Sub MnuDate3_Click(sender As Object, e As EventArgs) Handles MenuDate3.Click
        DateSettings("MM'-'dd'-'yyyy")
    End Sub

    Private Sub MnuDate4_Click(sender As Object, e As EventArgs) Handles MenuDate4.Click
        DateSettings("dd'/'MM'/'yyyy")
    End Sub
    ''' <summary>
    ''' Applies a custom date pattern to columns tagged "D" only. Quoted characters such as ' ' and
    ''' '-' are printed as given. The parameter hides the form's DateFormat field, so that field is
    ''' left unchanged.
    ''' </summary>
    Private Sub DateSettings(ByVal DateFormat As String)

        For Each DC As DataGridViewColumn In DataGridView1.Columns
            If DC.Tag = "D" Then
                DataGridView1.Columns(DC.Index).DefaultCellStyle.Format = DateFormat
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sets the pattern on columns tagged "N" or "c". "#" placeholders print nothing for a zero, so
    ''' 0 shows blank and 0.5 shows as ".5" with one decimal place. When commas appear between
    ''' placeholders, .NET groups digits by the culture's group sizes, so 1234567 shows as
    ''' "1,234,567" under en-US. Any DecimalPlaces value other than 0, 1 or 2 leaves the formats
    ''' unchanged.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)
        For Each DC As DataGridViewColumn In DataGridView1.Columns
            If DC.Tag = "N" Or DC.Tag = "c" Then
                Select Case DecimalPlaces
                    Case Is = 0
                        If ThouSep = False Then
                            DataGridView1.Columns(DC.Index).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView1.Columns(DC.Index).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Case Is = 1
                        If ThouSep = False Then
                            DataGridView1.Columns(DC.Index).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView1.Columns(DC.Index).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Case Is = 2
                        If ThouSep = False Then
                            DataGridView1.Columns(DC.Index).DefaultCellStyle.Format = "#########.##"
                        Else
                            DataGridView1.Columns(DC.Index).DefaultCellStyle.Format = "##,##,##,###.##"
                        End If
                End Select
            End If
        Next
    End Sub


    ''' <summary>
    ''' SetupThePrinting always returns True here, so the preview always opens.
    ''' </summary>
    Private Sub Mnu_Print_Click(sender As Object, e As EventArgs) Handles Mnu_Print.Click

        If SetupThePrinting() Then
            Dim MyPrintPreviewDialog As New PrintPreviewDialog
            MyPrintPreviewDialog.Document = MyPrintDocument
            MyPrintPreviewDialog.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' DrawDataGridView reports whether rows remain. Setting HasMorePages makes the preview request
    ''' another page.
    ''' </summary>
    Private Sub MyPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles MyPrintDocument.PrintPage

        ' Print the DataGridView
        Dim More As Boolean = MyDataGridViewPrinter.DrawDataGridView(e.Graphics)
        If More = True Then
            e.HasMorePages = True
        End If

    End Sub

    ''' <summary>
    ''' The print dialog is created but never shown, so its default printer and page settings are
    ''' the ones used. The header text names the part of s after its last backslash as the workbook
    ''' and trims a trailing "$" from tabname for the worksheet. Margins are 40 hundredths of an
    ''' inch on every side.
    ''' </summary>
    Private Function SetupThePrinting() As Boolean
        Dim MyPrintDialog As PrintDialog = New PrintDialog
        MyPrintDialog.AllowCurrentPage = False
        MyPrintDialog.AllowPrintToFile = False
        MyPrintDialog.AllowSelection = False
        MyPrintDialog.AllowSomePages = False
        MyPrintDialog.PrintToFile = False
        MyPrintDialog.ShowHelp = False
        MyPrintDialog.ShowNetwork = False
        Dim strTempFilePath As String
        Dim FLocation() As String = s.Split("\")

        strTempFilePath = vbCrLf & vbCrLf & "Company Name   : " & "ABC Company  " & vbCrLf & "Company Address: " & "Bangalore " & vbCrLf & "Workbook Name  : " & FLocation(FLocation.Length - 1) & "  " & vbCrLf & "WorkSheet Name : " & tabname.TrimEnd(Chr(36)) & vbCrLf & "Function Name  : " & GFName & "      " & vbCrLf & "Performed On   : " & Now & vbCrLf & vbCrLf & vbCrLf & ""

        MyPrintDocument.PrinterSettings = MyPrintDialog.PrinterSettings
        MyPrintDocument.DefaultPageSettings = MyPrintDialog.PrinterSettings.DefaultPageSettings
        MyPrintDocument.DefaultPageSettings.Margins = New Margins(40, 40, 40, 40)

        ' The printer object is rebuilt on every call, so each preview starts from the first row.
        MyDataGridViewPrinter = New Report_DataGridViewPrinter(DataGridView1, MyPrintDocument, False, True, strTempFilePath, New Font("Tahoma", 10, FontStyle.Regular, GraphicsUnit.Point), Color.Blue, True)

        Return True

    End Function

    ''' <summary>
    ''' Reads the theme file as text, loads it into the colour table and repaints the ribbon. If the
    ''' file is missing or invalid, the error is ignored and the current colours stay.
    ''' </summary>
    Private Sub Load_Theme_Ini()
        Try
            ' Read theme data from file
            Dim ThemeData As String = System.IO.File.ReadAllText(pfFolderPath & "\PRISAREX\eCAAT\Themes\BluewithLightBgTheme.ini")
            System.Windows.Forms.Theme.ColorTable.ReadThemeIniFile(ThemeData)

            Ribbon1.Refresh()
        Catch ex As Exception

        End Try
    End Sub

End Class
