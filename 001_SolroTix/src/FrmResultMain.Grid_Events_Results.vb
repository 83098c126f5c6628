' Builds, reshapes and displays result tables in DataGridView1, and handles that grid's events.
' Two routines run an OLE DB query and store the DataSet they show in cDs. The query goes to a
' fixed Access database for some GFName values and otherwise to the spreadsheet at path s. The
' *_Result functions instead rewrite the table already in cDs and rebind it. The grid handlers
' choose their behaviour from GFName and RMTag, and a header click sets RMTag before
' ShowStatistics runs. Under Option Compare Text, every string comparison here ignores case,
' including the GFName tests, marker values and column names.
Option Compare Text

Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Text
Imports GridHeader
Imports GridViewExtensions
Imports System.Data.SqlClient
Imports SolroTix.Global_Class

Partial Public Class FrmResultMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs QryString and appends a Decimal RunningTotal column holding prefix sums of the column
    ''' named by gReFirstFld, with its square brackets stripped. For example, values 5, DBNull, 3
    ''' give running totals 5, 5, 8.
    ''' </summary>
    Private Sub CumulativeTotalResult()
        Dim resfilename, restype As String
        Dim oDs2 As DataSet
        Dim pds As New DataTable
        Dim dt As DataTable = New DataTable
        Dim MyCn As OleDbConnection
        Dim MyDa As OleDbDataAdapter
        Dim j, i As Integer
        ' For the listed GFName values the query reads the Access database; otherwise it reads the
        ' workbook at s with HDR=YES, so the sheet's first row supplies the column names.
        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "RandomSampling" Or GFName = "DateDifference" Or GFName = "CompareFiles" Then
            MyCn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            MyCn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        MyCn.Open()
        Try
            MyDa = New OleDbDataAdapter(QryString, MyCn)
            oDs2 = New DataSet
            MyDa.Fill(oDs2, "MyTable")
            If IsNothing(pds) Then
                pds = oDs2.Tables(0)
            Else
                pds.Merge(oDs2.Tables(0))
            End If
        Finally
            MyCn.Close()
        End Try
        ' RunningTotal is added after the fill, so it is the last column; the loop below finds its
        ' index by name.
        oDs2.Tables(0).Columns.Add("RunningTotal", GetType(Decimal))
        Dim rtTempInt1, TotalVal As Integer
        Dim FoundVal As Boolean
        rtTempInt1 = 0
        TotalVal = 0
        FoundVal = False
        For i = 0 To oDs2.Tables(0).Columns.Count - 1
            If oDs2.Tables(0).Columns(i).ColumnName = "RunningTotal" Then
                rtTempInt1 = i
            End If
        Next
        For i = 0 To oDs2.Tables(0).Columns.Count - 1
            Dim ffld As String
            ffld = gReFirstFld
            ffld = ffld.TrimStart("[")
            ffld = ffld.TrimEnd("]")
            If ffld = oDs2.Tables(0).Columns(i).ColumnName Then
                Try
                    ' The first row seeds the total with its own value, or 0 for DBNull. On an
                    ' empty table Rows(0) throws, the empty Catch swallows it, and the row loop
                    ' below does not run.
                    If oDs2.Tables(0).Rows(0)(i) Is System.DBNull.Value Then
                        oDs2.Tables(0).Rows(0)(rtTempInt1) = 0
                    Else
                        oDs2.Tables(0).Rows(0)(rtTempInt1) = oDs2.Tables(0).Rows(0)(i)
                    End If
                Catch ex As Exception

                End Try

                For row As Integer = 1 To oDs2.Tables(0).Rows.Count - 1
                    Try
                        Dim rtTempInt2, rtTempInt3 As Decimal
                        rtTempInt2 = 0
                        rtTempInt3 = 0
                        If oDs2.Tables(0).Rows(row)(i) Is System.DBNull.Value Then
                            rtTempInt2 = 0
                        Else
                            ' Val takes the leading numeric part of the text, so non-numeric text
                            ' counts as 0. Each row adds its value to the previous row's total.
                            rtTempInt2 = Val(oDs2.Tables(0).Rows(row)(i))
                        End If
                        If oDs2.Tables(0).Rows(row - 1)(rtTempInt1) Is System.DBNull.Value Then
                            rtTempInt3 = 0
                        Else
                            rtTempInt3 = Val(oDs2.Tables(0).Rows(row - 1)(rtTempInt1))
                        End If
                        oDs2.Tables(0).Rows(row)(rtTempInt1) = rtTempInt2 + rtTempInt3
                    Catch ex As Exception

                    End Try
                Next
                ' Only the first column whose name matches is totalled. If no column matches,
                ' RunningTotal stays DBNull in every row.
                Exit For
            End If
        Next

        cDs = oDs2
        DataGridView1.DataSource = oDs2.Tables(0)
    End Sub

    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        Try
            If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
                ' Columns whose names are shorter than 12 characters make Substring throw; the
                ' empty Catch then leaves those cells to default painting.
                If DataGridView1.Columns(e.ColumnIndex).Name.Substring(0, 12) = "PercentageOf" Then
                    ' A column named "PercentageOfSales", for example, shows the header "%_Sales".
                    ' Its cells are painted as gradient bars in a random colour, and e.Handled
                    ' stops the default painting.
                    DataGridView1.Columns(e.ColumnIndex).HeaderText = DataGridView1.Columns(e.ColumnIndex).Name.Replace("PercentageOf", "%_")
                    Bar.PintaDegradado(RandomRGBColor(), e, e.Value)
                    e.Handled = True
                    DataGridView1.Columns(e.ColumnIndex).DefaultCellStyle.Format = "f2"
                End If
            End If
        Catch
        End Try


        ' These calls run on every cell paint. ShowStatistics runs only once a header click has
        ' set RMTag.
        UpDateMyStatus()

        If RMTag = Nothing Then
        Else
            ShowStatistics()
        End If
    End Sub

    ''' <summary>
    ''' Turns on automatic sorting for every column and selects the clicked column. Its Tag goes
    ''' into RMTag and its index into ColumnIndex before ShowStatistics is called.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView1.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True

        RMTag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex


        ShowStatistics()
    End Sub

    Private Sub DataGridView1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting

        ' For columns tagged "N" or "c", a zero value is shown as the text "0" and DBNull is left
        ' alone. A comparison that fails, such as non-numeric text against 0, is only written to
        ' the console.
        If DataGridView1.Columns(e.ColumnIndex).Tag = "N" Or DataGridView1.Columns(e.ColumnIndex).Tag = "c" Then
            Try
                If IsDBNull(e.Value) Then

                ElseIf e.Value = 0 Then
                    e.Value = "0"
                End If

            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        End If
        ' The summary-type GFName values here match the drill-down list in CellDoubleClick, except
        ' CompareFiles, which is handled below. The cursor change applies to the whole form.
        If GFName = "SummarizeDuplicatesSingle" Or GFName = "SummariseDuplicates" Or GFName = "Total" Or GFName = "Count" Or GFName = "KeySummarise" Or GFName = "QuickSummarise" Or GFName = "MIS" Or GFName = "Ageing" Or GFName = "SDate" Or GFName = "SCharacter" Or GFName = "SNumeric" Or GFName = "Classify" Or GFName = "TopLastRecord" Then
            DataGridView1.Item(e.ColumnIndex, e.RowIndex).ToolTipText = "Double Click the Cell to Drill Down"
            Cursor = Cursors.Hand
        Else
            Me.DataGridView1.Item(e.ColumnIndex, e.RowIndex).ToolTipText = String.Empty
            Cursor = Cursors.Default
        End If
        ' For CompareFiles, every row of columns 1 and 2 gets the drill-down tooltip and a blue,
        ' underlined style, and this is redone on each formatting event. The grid needs at least
        ' three columns.
        If GFName = "CompareFiles" Then
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                DataGridView1.Item(1, i).ToolTipText = "Double Click the Cell to Drill Down"
                DataGridView1.Item(2, i).ToolTipText = "Double Click the Cell to Drill Down"
            Next
            DataGridView1.Columns(1).DefaultCellStyle.Font = New Font(DataGridView1.DefaultCellStyle.Font, FontStyle.Underline)
            DataGridView1.Columns(1).DefaultCellStyle.ForeColor = Color.Blue
            DataGridView1.Columns(2).DefaultCellStyle.Font = New Font(DataGridView1.DefaultCellStyle.Font, FontStyle.Underline)
            DataGridView1.Columns(2).DefaultCellStyle.ForeColor = Color.Blue
        End If
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        lblRecords.Visible = True
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' TopMost is cleared before DrilDown, so this form no longer stays above other windows
        ' while the drill-down is shown.
        If GFName = "SummarizeDuplicatesSingle" Or GFName = "SummariseDuplicates" Or GFName = "Total" Or GFName = "Count" Or GFName = "KeySummarise" Or GFName = "QuickSummarise" Or GFName = "MIS" Or GFName = "Ageing" Or GFName = "SDate" Or GFName = "SCharacter" Or GFName = "SNumeric" Or GFName = "Classify" Or GFName = "TopLastRecord" Or GFName = "CompareFiles" Then
            TopMost = False
            DrilDown()
        Else

        End If
    End Sub

    ''' <summary>
    ''' Turns off auto-sizing and then only widens columns whose displayed cells need more room;
    ''' columns are never narrowed while scrolling.
    ''' </summary>
    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        Me.DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For Each column As DataGridViewColumn In Me.DataGridView1.Columns
            If column.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True) > column.Width Then
                column.Width = column.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if attached with AddHandler. It draws
    ''' the 1-based row number 15 pixels into the row header, centred vertically. The padding to the
    ''' length of sender.ToString is trimmed away before drawing.
    ''' </summary>
    Private Sub DataGridView1_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs)
        Dim lens As Integer = sender.ToString.Length
        Dim st As StringBuilder = New StringBuilder(lens)
        st.Append(e.RowIndex + 1)
        While st.Length < lens
            st.Insert(0, " ")
        End While
        Dim size As SizeF = e.Graphics.MeasureString(st.ToString, Me.Font)
        DataGridView1.RowHeadersWidth = 50
        e.Graphics.DrawString(Trim(st.ToString), Me.Font, System.Drawing.SystemBrushes.ControlText, CType(e.RowBounds.Location.X + 15, Single), e.RowBounds.Location.Y + ((e.RowBounds.Height - size.Height) / 2))
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView1_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView1.DataBindingComplete
        ' Reattached after each binding, so the filter extender works on the grid's current data
        ' source.
        Me.DataGridFilterExtender1.DataGridView = DataGridView1
    End Sub

    ''' <summary>
    ''' Selects gReMaxVal from [tabname] with gReActualcond, copies the result's column schema into
    ''' a new table, and keeps every n-th row. The step n comes from gReMinVal when gReIncrVal is
    ''' "Yes" and from gReFirstFld when it is "No"; any other value leaves n at 0 and selects
    ''' nothing.
    ''' </summary>
    Public Function SystematicSamplingResult()
        Dim OI As String = Nothing
        If gReIncrVal = "Yes" Then
            OI = "SELECT " & gReMaxVal & " FROM [" & tabname & "] " & gReActualcond
        ElseIf gReIncrVal = "No" Then
            OI = "SELECT " & gReMaxVal & " FROM [" & tabname & "] " & gReActualcond
        End If
        GFName = "SystematicSampling"
        Dim pds As New DataTable
        Dim MyCn As OleDbConnection
        ' GFName was set to "SystematicSampling" just above, so the Else branch is always taken.
        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "RandomSampling" Or GFName = "DateDifference" Or GFName = "CompareFiles" Then
            MyCn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            MyCn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        MyCn.Open()
        Dim oDs2 As DataSet = New DataSet
        Try
            Dim MyDa As OleDbDataAdapter = New OleDbDataAdapter(OI, MyCn)
            MyDa.Fill(oDs2, "MyTable")
        Finally
            MyCn.Close()
        End Try

        Dim oDs As DataSet = New DataSet
        Dim i, X As Integer
        Dim DT1 As String


        oDs.Tables.Add()

        For X = 0 To oDs2.Tables(0).Columns.Count - 1
            DT1 = oDs2.Tables(0).Columns.Item(X).DataType.ToString
            oDs.Tables(0).Columns.Add(oDs2.Tables(0).Columns.Item(X).ColumnName, oDs2.Tables(0).Columns.Item(X).DataType)
        Next

        Dim TXTNoOfRecs, STPos, NoOfRecsSel As Integer, STVal As Integer
        STPos = 0
        TXTNoOfRecs = 0
        NoOfRecsSel = 0
        If gReIncrVal = "Yes" Then
            TXTNoOfRecs = gReMinVal
        ElseIf gReIncrVal = "No" Then
            TXTNoOfRecs = gReFirstFld
        End If
        STVal = 0
        NoOfRecsSel = 0
        ' STPos advances by n and takes source row STPos-1. Then i jumps to STPos, and Next adds
        ' 1. With n=3 over 10 rows, STPos is 3, 6 and 9, so rows 3, 6 and 9 are kept, and the loop
        ' ends when i reaches 10.
        For i = 0 To oDs2.Tables(0).Rows.Count - 1
            If TXTNoOfRecs <= 0 Then Exit For
            STPos = STPos + TXTNoOfRecs
            Dim TOS As String
            TOS = Nothing

            If STPos <= oDs2.Tables(0).Rows.Count Then
                ' The new row's index equals NoOfRecsSel, which is why the copy can address it as
                ' Rows(NoOfRecsSel).
                oDs.Tables(0).Rows.Add()
                For X = 0 To oDs2.Tables(0).Columns.Count - 1
                    oDs.Tables(0).Rows(NoOfRecsSel).Item(X) = oDs2.Tables(0).Rows(STPos - 1)(X)
                Next

                NoOfRecsSel = NoOfRecsSel + 1

            End If
            i = STPos
        Next

        DataGridView1.DataSource = oDs.Tables(0)
        cDs = oDs
        Return cDs

    End Function

    ''' <summary>
    ''' Reshapes the table already in cDs. An empty table shows a message and returns an empty
    ''' string instead of a DataSet.
    ''' </summary>
    Public Function DateGaps_Result()
        Dim ddd As String

        If cDs.Tables(0).Rows.Count = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ddd = String.Empty
            Return ddd
        End If

        Dim T1, T2 As Integer
        T1 = cDs.Tables(0).Rows.Count
        T2 = cDs.Tables(0).Columns.Count
        For RowCnt As Integer = 1 To T1 - 1
            ' Because rows are visited in order, a run of "Above+1" rows all take the first three
            ' columns of the last non-marker row above them. A marker in row 0 is not replaced.
            If cDs.Tables(0).Rows(RowCnt).Item(0) = "Above+1" Then
                cDs.Tables(0).Rows(RowCnt).Item(0) = cDs.Tables(0).Rows(RowCnt - 1).Item(0)
                cDs.Tables(0).Rows(RowCnt).Item(1) = cDs.Tables(0).Rows(RowCnt - 1).Item(1)
                cDs.Tables(0).Rows(RowCnt).Item(2) = cDs.Tables(0).Rows(RowCnt - 1).Item(2)
            End If
        Next
        T1 = T1 - 1
        Dim EDS As DataSet = New DataSet
        Dim idex As Integer

        EDS.Tables.Add()
        For idex = 0 To cDs.Tables(0).Columns.Count - 1
            Dim TOS As String
            TOS = cDs.Tables(0).Columns(idex).DataType.ToString
            EDS.Tables(0).Columns.Add(cDs.Tables(0).Columns(idex).ColumnName, cDs.Tables(0).Columns(idex).DataType)
        Next

' Removes each row whose column 0 equals the row above, then restarts the scan, so only the first
' row of each run survives. For example, 1, 1, 2 becomes 1, 2.
YY0:
        For rowIndex As Integer = 0 To cDs.Tables(0).Rows.Count - 2
            If cDs.Tables(0).Rows(rowIndex + 1)(0) = cDs.Tables(0).Rows(rowIndex)(0) Then
                cDs.Tables(0).Rows.RemoveAt(rowIndex + 1)
                GoTo YY0
            End If
        Next

' Removes leftover "Above+1" rows, such as one propagated from row 0. The scan stops before the
' last row.
YY00:
        For rowIndex As Integer = 0 To cDs.Tables(0).Rows.Count - 2
            If cDs.Tables(0).Rows(rowIndex)(0) = "Above+1" Then
                cDs.Tables(0).Rows.RemoveAt(rowIndex)
                GoTo YY00
            End If
        Next
        ' The final row is always dropped.
        cDs.Tables(0).Rows.RemoveAt(cDs.Tables(0).Rows.Count - 1)

YX0:
        For rowIndex As Integer = 0 To cDs.Tables(0).Rows.Count - 1
            Dim ddval As Date
            ' The column 0 text is converted back to a Date, so the check is against gReMinVal and
            ' gReMaxVal as dates, and rows outside that range are removed.
            ddval = cDs.Tables(0).Rows(rowIndex).Item(0).ToString
            If ddval >= gReMinVal And ddval <= gReMaxVal Then
            Else
                cDs.Tables(0).Rows.RemoveAt(rowIndex)
                GoTo YX0
            End If
        Next

        DataGridView1.DataSource = cDs.Tables(0)
        Return cDs
    End Function

    ''' <summary>
    ''' Same reduction on cDs as the date version, but an empty table returns an empty string
    ''' without a message, and there is no step that removes leftover markers.
    ''' </summary>
    Public Function NumericGaps_Result()

        If cDs.Tables(0).Rows.Count = 0 Then
            Return String.Empty
        End If

        Dim T1, T2 As Integer
        T1 = cDs.Tables(0).Rows.Count
        T2 = cDs.Tables(0).Columns.Count
        For RowCnt As Integer = 1 To T1 - 1
            ' This is the same reduction as DateGaps_Result, with "0000" as the marker value. Here
            ' the range test below compares the leading numeric part of ddval and the limits as
            ' numbers.
            If cDs.Tables(0).Rows(RowCnt).Item(0) = "0000" Then
                cDs.Tables(0).Rows(RowCnt).Item(0) = cDs.Tables(0).Rows(RowCnt - 1).Item(0)
                cDs.Tables(0).Rows(RowCnt).Item(1) = cDs.Tables(0).Rows(RowCnt - 1).Item(1)
                cDs.Tables(0).Rows(RowCnt).Item(2) = cDs.Tables(0).Rows(RowCnt - 1).Item(2)
            End If
        Next
        T1 = T1 - 1
YY0:
        For rowIndex As Integer = 0 To cDs.Tables(0).Rows.Count - 2
            If cDs.Tables(0).Rows(rowIndex + 1)(0) = cDs.Tables(0).Rows(rowIndex)(0) Then
                cDs.Tables(0).Rows.RemoveAt(rowIndex + 1)
                GoTo YY0
            End If
        Next
        ' The final row is always dropped before the range test.
        cDs.Tables(0).Rows.RemoveAt(cDs.Tables(0).Rows.Count - 1)

Ya0:
        For rowIndex As Integer = 0 To cDs.Tables(0).Rows.Count - 1
            Dim ddval As String
            ddval = cDs.Tables(0).Rows(rowIndex).Item(0).ToString
            ' For example, "12abc" is tested as 12; text with no leading number is tested as 0.
            If Val(ddval) >= Val(gReMinVal) And Val(ddval) <= Val(gReMaxVal) Then
            Else
                cDs.Tables(0).Rows.RemoveAt(rowIndex)
                GoTo Ya0
            End If
        Next

        DataGridView1.DataSource = cDs.Tables(0)
        Return cDs
    End Function

    ''' <summary>
    ''' Works on cDs in place. An empty table returns an empty string.
    ''' </summary>
    Public Function CharacterGaps_Result()

        If cDs.Tables(0).Rows.Count = 0 Then
            Return String.Empty
        End If
        Dim T1, T2 As Integer
        T1 = cDs.Tables(0).Rows.Count
        T2 = cDs.Tables(0).Columns.Count
        ' Every column is searched, including an IsMissing column at index 0.
        For i As Integer = 0 To T2 - 1
            If cDs.Tables(0).Columns(i).ColumnName = "IsMissing" Then
                ' Walks upward comparing each row with the one above. An equal pair moves up one
                ' row. An empty value moves up two rows, skipping the pair. Otherwise the lower
                ' row is deleted. For example, A, A, B loses B. Row 0 is never deleted.
                While T1 > 1
                    If cDs.Tables(0).Rows(T1 - 1).Item(i) = cDs.Tables(0).Rows(T1 - 2).Item(i) Then

                    ElseIf cDs.Tables(0).Rows(T1 - 1).Item(i) = Nothing Then
                        T1 = T1 - 1
                    Else
                        ' Delete only marks the row as deleted, so later indexes do not shift. The
                        ' grid's default view then hides the marked row.
                        cDs.Tables(0).Rows(T1 - 1).Delete()
                    End If
                    T1 = T1 - 1
                End While
            End If
        Next
        DataGridView1.DataSource = cDs.Tables(0)
        Return cDs
    End Function

    ''' <summary>
    ''' Removes rows whose column 0 text is empty (DBNull also gives empty text), restarting after
    ''' each removal and skipping the last row. The last row is then always dropped. An empty table
    ''' shows a message and returns an empty string.
    ''' </summary>
    Public Function Sequence_result()
        If cDs.Tables(0).Rows.Count = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return String.Empty
        End If
YYV:
        For rowIndex As Integer = 0 To cDs.Tables(0).Rows.Count - 2
            If Len(cDs.Tables(0).Rows(rowIndex).Item(0).ToString) = "0" Then
                cDs.Tables(0).Rows.RemoveAt(rowIndex)
                GoTo YYV
            End If
        Next
        cDs.Tables(0).Rows.RemoveAt(cDs.Tables(0).Rows.Count - 1)
        DataGridView1.DataSource = cDs.Tables(0)
        Return cDs
    End Function

End Class
