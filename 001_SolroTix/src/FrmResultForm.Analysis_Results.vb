' Builds the result tables for several analyses, shows them in DataGridView1 and exports whatever
' the grid holds. CumulativeTotalResult and SystematicSamplingResult query the data source through
' OLE DB. In demo mode that is a fixed Access database; otherwise it is the workbook path in
' GlobalVariable1.s, read with its first row as headers. The gap, sequence and periodicity
' routines instead reshape the dataset already held in GlobalVariable1.cDs, so that dataset must
' be filled before they are called. Every routine leaves its result in cDs and binds the first
' table to the grid, which the two menu handlers then save to a text file or copy to a new
' worksheet. Option Compare Text makes every string "=" in this file case-insensitive, including
' the marker and column-name checks.
Option Compare Text
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Text
Imports System.IO
Partial Public Class FrmResultForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the query in QryString and adds a RunningTotal column that accumulates the column named
    ''' by gReFirstFld from the first row down. For example, values 5, empty, 3 give totals 5, 5, 8,
    ''' because empty cells count as 0.
    ''' </summary>
    Private Sub CumulativeTotalResult()
        Dim cnt As OleDbConnection
        Dim resultsetData As New DataTable
        Dim selResult As DataSet
        Dim columnSelected As New DataTable
        Dim rowCnt As Integer = 0
        Dim rowIdx As Integer = 0
        Dim rowFilterIdx As Integer = 0

        Dim colMatchedIdx As Integer
        Dim desiredOutQtyValue As Integer

        Dim viewClassData As DataSet
        Dim cumulativeClassData As DataSet

        Dim selResultset As DataTable

        If GlobalVariable1.gREeCAATDemo = True Then
            cnt = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            cnt = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
        End If
        cnt.Open()

        Dim minaadapterData As New OleDbDataAdapter(QryString, cnt)
        Dim minaDatasetData As New DataSet
        Try
            minaadapterData.Fill(minaDatasetData, "MyTable")
            If IsNothing(resultsetData) Then
                resultsetData = minaDatasetData.Tables(0)
            Else
                'if datatable has values, merge to resultsetData
                resultsetData.Merge(minaDatasetData.Tables(0))
            End If

        Finally
            ' The Finally closes the connection whether Fill succeeds or throws, and any exception
            ' from Fill still leaves this method.
            cnt.Close()
        End Try

        selResult = minaDatasetData

        ' The column is added after the fill, so it is the last column and every existing row
        ' holds DBNull in it until the loops below set it.
        selResult.Tables(0).Columns.Add("RunningTotal", GetType(Decimal))

        Dim rowresultcnt As Integer = 0
        Dim runCnt As Integer = 0
        Dim cmtIdx As Integer = 0
        Dim csrCnt As Integer = 0
        Dim csrValue As Integer = 0

        ' Finds the position of RunningTotal so that the loops below can address it by index.
        For csrCnt = 0 To selResult.Tables(0).Columns.Count - 1
            If selResult.Tables(0).Columns(csrCnt).ColumnName = "RunningTotal" Then
                cmtIdx = csrCnt
            End If
        Next

        For csrCnt = 0 To selResult.Tables(0).Columns.Count - 1

            Dim strColName As String
            strColName = GlobalVariable1.gReFirstFld
            ' gReFirstFld may carry the square brackets used in SQL, and these are stripped so the
            ' value can match a DataColumn name.
            strColName = strColName.TrimStart("[")
            strColName = strColName.TrimEnd("]")

            If strColName = selResult.Tables(0).Columns(csrCnt).ColumnName Then

                ' With no rows, Rows(0) throws and is swallowed here; the loop below then runs
                ' zero times because Rows.Count - 1 is -1.
                Try
                    If selResult.Tables(0).Rows(0)(csrCnt) Is DBNull.Value Then
                        selResult.Tables(0).Rows(0)(cmtIdx) = 0
                    Else
                        selResult.Tables(0).Rows(0)(cmtIdx) = Val(selResult.Tables(0).Rows(0)(csrCnt))
                    End If

                Catch ex As Exception

                End Try

                ' Each row's total is its own value plus the previous row's total, so the sum
                ' carries down the table. Val takes the leading numeric part, so a cell of "12abc"
                ' adds 12.
                For csrValue = 1 To selResult.Tables(0).Rows.Count - 1
                    Try
                        Dim row1value As Decimal = 0
                        Dim row2Values As Decimal = 0
                        If selResult.Tables(0).Rows(csrValue)(csrCnt) Is DBNull.Value Then
                            row1value = 0
                        Else
                            row1value = Val(selResult.Tables(0).Rows(csrValue)(csrCnt))
                        End If

                        ' The previous total is DBNull only if the step for that row threw and was
                        ' swallowed, and the sum then restarts from 0 at this row.
                        If selResult.Tables(0).Rows(csrValue - 1)(cmtIdx) Is DBNull.Value Then
                            row2Values = 0
                        Else
                            row2Values = Val(selResult.Tables(0).Rows(csrValue - 1)(cmtIdx))
                        End If

                        selResult.Tables(0).Rows(csrValue)(cmtIdx) = (row1value + row2Values)
                    Catch ex As Exception

                    End Try
                Next

                ' Only the first matching column is totalled; if no column matches, RunningTotal
                ' stays DBNull in every row.
                Exit For
            End If

        Next

        ' Storing the dataset in cDs lets the export handlers and later routines work on this
        ' result.
        GlobalVariable1.cDs = selResult

        DataGridView1.DataSource = selResult.Tables(0)

    End Sub

    ''' <summary>
    ''' Draws the 1-based row number in each row header, vertically centred in the row.
    ''' </summary>
    Private Sub DataGridView1_RowPostPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint
        ' The padding width is the length of the sender's ToString text. The padded text is only
        ' measured for its height, and Trim removes the padding before drawing.
        Dim param As Integer = sender.ToString.Length
        Dim builder As StringBuilder = New StringBuilder(param)
        builder.Append(e.RowIndex + 1)
        Do Until builder.Length >= param
            builder.Insert(0, " "c)
        Loop
        Dim strSize As SizeF = e.Graphics.MeasureString(builder.ToString, Font)
        DataGridView1.RowHeadersWidth = 50
        ' The text is drawn 15 pixels in from the row's left edge. Its top sits at the row top
        ' plus half the spare height; for example, a 22-pixel row with 13-pixel text is offset by
        ' 4.5.
        e.Graphics.DrawString(Trim(builder.ToString), Font, SystemBrushes.ControlText, _
        e.RowBounds.Location.X + 15, e.RowBounds.Location.Y + (e.RowBounds.Height - strSize.Height) / 2)

        UpDateMyStatus()

    End Sub


    ''' <summary>
    ''' Copies every n-th row of the query result into a new table with the same schema, where n
    ''' comes from gReMinVal ("Yes") or gReFirstFld ("No").
    ''' </summary>
    Public Function SystematicSamplingResult()

        Dim myQryString As String = Nothing
        ' Both branches build the same SELECT from gReMaxVal, tabname and gReActualcond; any other
        ' gReIncrVal leaves the query Nothing.
        If GlobalVariable1.gReIncrVal = "Yes" Then

            myQryString = "SELECT " & GlobalVariable1.gReMaxVal & " FROM [" & GlobalVariable1.tabname & "] " & GlobalVariable1.gReActualcond & ""

        ElseIf GlobalVariable1.gReIncrVal = "No" Then

            myQryString = "SELECT " & GlobalVariable1.gReMaxVal & " FROM [" & GlobalVariable1.tabname & "] " & GlobalVariable1.gReActualcond & ""

        Else

        End If

        ' GFName is the key MenuExcel_Click uses to look up the worksheet name.
        GlobalVariable1.GFName = "SystematicSampling"
        Dim cmd As OleDbCommand = Nothing

        Dim cnt As OleDbConnection
        Dim adapter As OleDbDataAdapter
        Dim systemData As New DataTable
        Dim recordCnt As Integer = 0
        Dim SystematicDS As DataSet
        Dim columnCount As Integer
        Dim dataTypestr As String
        Dim rowcnt As Integer = 0
        Dim columnCnt As Integer = 0
        Dim columnCnt1 As Integer = 0
        Dim columnCnt2 As Integer = 0

        If GlobalVariable1.gREeCAATDemo = True Then
            cnt = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            cnt = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
        End If

        cnt.Open()

        adapter = New OleDbDataAdapter(myQryString, cnt)
        Dim ds As New DataSet
        Try
            adapter.Fill(ds, "MyTable")
        Finally
            cnt.Close()
        End Try

        SystematicDS = New DataSet

        Dim columnProperty As String
        Dim selResult As DataTable
        Dim myColumn As Integer = 0
        Dim Interval As Integer = 0
        Dim intervalcount As Integer = 0
        Dim intervalValue As Integer = 0
        Dim columnloop As Integer = 0
        Dim rowloop As Integer = 0
        Dim resultrowcount As Integer = 0
        Dim resultcolumncount As Integer = 0
        SystematicDS.Tables.Add()

        ' Copies only column names and types, so that rows can later be copied by position.
        For columnCnt = 0 To ds.Tables(0).Columns.Count - 1

            dataTypestr = ds.Tables(0).Columns(columnCnt).DataType.ToString
            SystematicDS.Tables(0).Columns.Add(ds.Tables(0).Columns(columnCnt).ColumnName, ds.Tables(0).Columns(columnCnt).DataType)

        Next
        myColumn = 0
        Interval = 0
        intervalcount = 0
        ' CInt throws on non-numeric text. Any gReIncrVal other than "Yes" or "No" leaves the
        ' interval at 0, and the loop then exits at once with an empty table.
        If GlobalVariable1.gReIncrVal = "Yes" Then
            intervalValue = CInt(GlobalVariable1.gReMinVal)
        ElseIf GlobalVariable1.gReIncrVal = "No" Then
            intervalValue = CInt(GlobalVariable1.gReFirstFld)
        End If
        columnloop = 0
        rowloop = 0
        ' The loop variable is moved to intervalcount and then incremented by Next, so the picked
        ' rows are 1-based positions n, 2n and so on. For example, 10 rows with interval 3 give
        ' rows 3, 6 and 9.
        For rowcnt = 0 To ds.Tables(0).Rows.Count - 1
            If intervalValue <= 0 Then Exit For

            intervalcount = intervalcount + intervalValue
            Dim ifmissing As String = Nothing

            ' Skips a step whose position falls past the last row.
            If (intervalcount) <= ds.Tables(0).Rows.Count Then
                SystematicDS.Tables(0).Rows.Add()
                For columnloop = 0 To ds.Tables(0).Columns.Count - 1
                    ' The new row is always at index rowloop, because rows are added only here and
                    ' rowloop counts them.
                    SystematicDS.Tables(0).Rows(rowloop)(columnloop) = ds.Tables(0).Rows(intervalcount - 1)(columnloop)
                Next
                rowloop = rowloop + 1
            End If
            rowcnt = intervalcount
        Next
        DataGridView1.DataSource = SystematicDS.Tables(0)

        GlobalVariable1.cDs = SystematicDS

        Return GlobalVariable1.cDs

    End Function
    ''' <summary>
    ''' Reduces the rows already in cDs, with the date or the "Above+1" marker in column 0, to one
    ''' row per run of equal values inside the gReMinVal to gReMaxVal date range. It returns
    ''' String.Empty after a message when there are no rows.
    ''' </summary>
    Public Function DateGaps_Result()
        Dim Dscnt As Integer = 0
        Dim FoundMr As Boolean = True
        Dim FoundFr As Boolean = True
        Dim FoundBL As Boolean = True

        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return String.Empty
        End If

        Dim Rcnt As Integer = 0
        Dim Ccnt As Integer = 0
        Dim Rcnt1 As Integer = 0
        Dim Fcount As Integer = 0
        Dim rowcnt As Integer = 0
        Dim setDefaultRows As Boolean = True

        Dim Fcnt1 As Integer = 0
        Dim coutstr As String = Nothing
        Dim coutstr1 As String = Nothing
        Dim coutstr2 As String = Nothing
        Dim loopcount As Integer = 0
        Dim lcount As Integer = 0

        Rcnt = GlobalVariable1.cDs.Tables(0).Rows.Count
        Ccnt = GlobalVariable1.cDs.Tables(0).Columns.Count

        ' Marker rows from index 1 onward take columns 0 to 2 from the row above. The loop runs
        ' top to bottom, so consecutive markers all inherit the first real value above them; a
        ' marker in row 0 is left as is.
        For loopcount = 1 To GlobalVariable1.cDs.Tables(0).Rows.Count - 1
            If GlobalVariable1.cDs.Tables(0).Rows(loopcount)(0) = "Above+1" Then
                GlobalVariable1.cDs.Tables(0).Rows(loopcount)(0) = GlobalVariable1.cDs.Tables(0).Rows(loopcount - 1)(0)
                GlobalVariable1.cDs.Tables(0).Rows(loopcount)(1) = GlobalVariable1.cDs.Tables(0).Rows(loopcount - 1)(1)
                GlobalVariable1.cDs.Tables(0).Rows(loopcount)(2) = GlobalVariable1.cDs.Tables(0).Rows(loopcount - 1)(2)
            End If
        Next

        Rcnt = Rcnt - 1

        Dim selResultDistinct As DataSet

        selResultDistinct = New DataSet
        selResultDistinct.Tables.Add()

        For Fcount = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
            Dim columnCaption As String
            Dim ColumnName As String

            columnCaption = GlobalVariable1.cDs.Tables(0).Columns(Fcount).DataType.ToString
            selResultDistinct.Tables(0).Columns.Add(GlobalVariable1.cDs.Tables(0).Columns(Fcount).ColumnName, GlobalVariable1.cDs.Tables(0).Columns(Fcount).DataType)

        Next

' Removes the second row of any adjacent pair with equal column 0, which also drops the marker
' rows just filled in. After each removal the scan restarts, so indices and the loop bound follow
' the shrinking table.
Mystart:

        For new_RcntA As Integer = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 2
            If GlobalVariable1.cDs.Tables(0).Rows(new_RcntA + 1)(0) = GlobalVariable1.cDs.Tables(0).Rows(new_RcntA)(0) Then
                GlobalVariable1.cDs.Tables(0).Rows.RemoveAt(new_RcntA + 1)
                GoTo Mystart
            End If
        Next

BackLogiStart:
        ' Removes markers that are still left, which the fill above can leave only in row 0; the
        ' last row lies outside this scan range.
        For new_RcntA As Integer = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 2
            If GlobalVariable1.cDs.Tables(0).Rows(new_RcntA)(0) = "Above+1" Then
                GlobalVariable1.cDs.Tables(0).Rows.RemoveAt(new_RcntA)
                GoTo BackLogiStart
            End If
        Next
        ' The last row is always dropped, so at least one row must remain at this point.
        GlobalVariable1.cDs.Tables(0).Rows.RemoveAt(GlobalVariable1.cDs.Tables(0).Rows.Count - 1)

Check10:

        ' Keeps rows whose column 0 converts with CDate to a date inside the inclusive range, and
        ' restarts the scan after each removal.
        For outqty As Integer = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 1
            If CDate(GlobalVariable1.cDs.Tables(0).Rows(outqty)(0).ToString) >= CDate(GlobalVariable1.gReMinVal) And CDate(GlobalVariable1.cDs.Tables(0).Rows(outqty)(0).ToString) <= CDate(GlobalVariable1.gReMaxVal) Then
            Else
                GlobalVariable1.cDs.Tables(0).Rows.RemoveAt(outqty)
                GoTo Check10
            End If

        Next
        DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)

        Return GlobalVariable1.cDs

    End Function
    ''' <summary>
    ''' Works like DateGaps_Result but with "0000" as the filler marker and a numeric range filter,
    ''' and it returns String.Empty without a message when cDs has no rows.
    ''' </summary>
    Public Function NumericGaps_Result()
        Dim Dscnt As Integer = 0
        Dim FoundMr As Boolean = True
        Dim FoundFr As Boolean = True
        Dim FoundBL As Boolean = True

        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
            Return String.Empty
        End If

        Dim Rcnt As Integer = 0
        Dim Ccnt As Integer = 0
        Dim Rcnt1 As Integer = 0
        Dim Fcount As Integer = 0
        Dim rowcnt As Integer = 0
        Dim setDefaultRows As Boolean = True

        Dim Fcnt1 As Integer = 0
        Dim coutstr As String = Nothing
        Dim coutstr1 As String = Nothing
        Dim coutstr2 As String = Nothing
        Dim loopcount As Integer = 0
        Dim lcount As Integer = 0

        Rcnt = GlobalVariable1.cDs.Tables(0).Rows.Count
        Ccnt = GlobalVariable1.cDs.Tables(0).Columns.Count

        For loopcount = 1 To GlobalVariable1.cDs.Tables(0).Rows.Count - 1
            ' Marker rows copy columns 0 to 2 from the row above, so the duplicate pass below
            ' removes them.
            If GlobalVariable1.cDs.Tables(0).Rows(loopcount)(0) = "0000" Then
                GlobalVariable1.cDs.Tables(0).Rows(loopcount)(0) = GlobalVariable1.cDs.Tables(0).Rows(loopcount - 1)(0)
                GlobalVariable1.cDs.Tables(0).Rows(loopcount)(1) = GlobalVariable1.cDs.Tables(0).Rows(loopcount - 1)(1)
                GlobalVariable1.cDs.Tables(0).Rows(loopcount)(2) = GlobalVariable1.cDs.Tables(0).Rows(loopcount - 1)(2)
            End If
        Next

        Rcnt = Rcnt - 1

NewStart1:

        For new_RcntA As Integer = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 2
            If GlobalVariable1.cDs.Tables(0).Rows(new_RcntA + 1)(0) = GlobalVariable1.cDs.Tables(0).Rows(new_RcntA)(0) Then
                GlobalVariable1.cDs.Tables(0).Rows.RemoveAt(new_RcntA + 1)
                GoTo NewStart1
            End If
        Next
        ' As in the date routine, the last row is always removed once the adjacent duplicates are
        ' gone.
        GlobalVariable1.cDs.Tables(0).Rows.RemoveAt(GlobalVariable1.cDs.Tables(0).Rows.Count - 1)

check11:

        For outqty As Integer = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 1
            ' This compares the leading numeric part of each value and of the limits as numbers,
            ' so values of differing lengths are ordered by their numeric size.
            If Val(GlobalVariable1.cDs.Tables(0).Rows(outqty)(0).ToString) >= Val(GlobalVariable1.gReMinVal) And Val(GlobalVariable1.cDs.Tables(0).Rows(outqty)(0).ToString) <= Val(GlobalVariable1.gReMaxVal) Then
            Else
                GlobalVariable1.cDs.Tables(0).Rows.RemoveAt(outqty)
                GoTo check11
            End If

        Next
        DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)

        Return GlobalVariable1.cDs

    End Function
    ''' <summary>
    ''' Walks the IsMissing column from the bottom row up and deletes each row that differs from the
    ''' row above it, unless the row's value compares equal to Nothing.
    ''' </summary>
    Public Function CharacterGaps_Result()
        Dim Dscnt As Integer = 0
        Dim FoundMr As Boolean = True
        Dim FoundFr As Boolean = True
        Dim FoundBL As Boolean = True

        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
            Return String.Empty
        End If

        Dim Rcnt As Integer = 0
        Dim Ccnt As Integer = 0
        Dim Rcnt1 As Integer = 0
        Dim Fcount As Integer = 0
        Dim rowcnt As Integer = 0
        Dim setDefaultRows As Boolean = True

        Dim Fcnt1 As Integer = 0
        Dim coutstr As String = Nothing
        Dim coutstr1 As String = Nothing
        Dim coutstr2 As String = Nothing
        Dim loopcount As Integer = 0
        Dim lcount As Integer = 0

        Rcnt = GlobalVariable1.cDs.Tables(0).Rows.Count
        Ccnt = GlobalVariable1.cDs.Tables(0).Columns.Count

        For loopcount = 0 To Ccnt - 1
            If GlobalVariable1.cDs.Tables(0).Columns(loopcount).ColumnName = "IsMissing" Then
                While (Rcnt > 1)
                    ' Equal neighbours are kept. A value equal to Nothing causes an extra
                    ' decrement, which skips checking the row above it. Row 0 is never examined.
                    ' For example, A, A, B deletes only the B row.
                    If GlobalVariable1.cDs.Tables(0).Rows(Rcnt - 1)(loopcount) = GlobalVariable1.cDs.Tables(0).Rows(Rcnt - 2)(loopcount) Then

                    ElseIf GlobalVariable1.cDs.Tables(0).Rows(Rcnt - 1)(loopcount) = Nothing Then
                        Rcnt = Rcnt - 1
                    Else

                        ' Delete only marks the row as Deleted, and the table's default view,
                        ' which the grid shows, hides it. Later iterations read only rows above
                        ' it, so a deleted row is never read.
                        GlobalVariable1.cDs.Tables(0).Rows(Rcnt - 1).Delete()

                    End If
                    Rcnt = Rcnt - 1

                End While

            End If
        Next
        DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)

        Return GlobalVariable1.cDs

    End Function

    ''' <summary>
    ''' Removes rows whose column 0 text is empty, and then removes the last row whatever it holds.
    ''' </summary>
    Public Function Sequence_result()
        Dim Dscnt As Integer = 0
        Dim FoundMr As Boolean = True
        Dim FoundFr As Boolean = True
        Dim FoundBL As Boolean = True

        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
            MessageBox.Show("No Records meet the Set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return String.Empty
        End If

Sortstart:

        For Rcntt As Integer = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 2
            ' DBNull.ToString returns an empty string, so null cells are removed as well; the last
            ' row is outside this scan and is handled below.
            If Len(GlobalVariable1.cDs.Tables(0).Rows(Rcntt)(0).ToString) = "0" Then
                GlobalVariable1.cDs.Tables(0).Rows.RemoveAt(Rcntt)
                GoTo Sortstart
            End If
        Next

        GlobalVariable1.cDs.Tables(0).Rows.RemoveAt(GlobalVariable1.cDs.Tables(0).Rows.Count - 1)
        DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)

        Return GlobalVariable1.cDs
    End Function


    ''' <summary>
    ''' Performs the same marker fill, duplicate removal, marker removal and last-row drop as
    ''' DateGaps_Result, without the date range filter.
    ''' </summary>
    Public Function PerodicityCheck_result()
        Dim Dscnt As Integer = 0
        Dim FoundMr As Boolean = True
        Dim FoundFr As Boolean = True
        Dim FoundBL As Boolean = True

        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
            MessageBox.Show("No Records In Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return String.Empty
        End If

        Dim Rcnt As Integer = 0
        Dim Ccnt As Integer = 0
        Dim Rcnt1 As Integer = 0
        Dim Fcount As Integer = 0
        Dim rowcnt As Integer = 0
        Dim setDefaultRows As Boolean = True

        Dim Fcnt1 As Integer = 0
        Dim coutstr As String = Nothing
        Dim coutstr1 As String = Nothing
        Dim coutstr2 As String = Nothing
        Dim loopcount As Integer = 0
        Dim lcount As Integer = 0

        Rcnt = GlobalVariable1.cDs.Tables(0).Rows.Count
        Ccnt = GlobalVariable1.cDs.Tables(0).Columns.Count

        If Rcnt = 0 Then
            GoTo check13
        End If

        ' Marker rows inherit columns 0 to 2 from the row above so that the duplicate pass below
        ' drops them.
        For loopcount = 1 To GlobalVariable1.cDs.Tables(0).Rows.Count - 1
            If GlobalVariable1.cDs.Tables(0).Rows(loopcount)(0) = "Above+1" Then
                GlobalVariable1.cDs.Tables(0).Rows(loopcount)(0) = GlobalVariable1.cDs.Tables(0).Rows(loopcount - 1)(0)
                GlobalVariable1.cDs.Tables(0).Rows(loopcount)(1) = GlobalVariable1.cDs.Tables(0).Rows(loopcount - 1)(1)
                GlobalVariable1.cDs.Tables(0).Rows(loopcount)(2) = GlobalVariable1.cDs.Tables(0).Rows(loopcount - 1)(2)
            End If
        Next

        Rcnt = Rcnt - 1

check13:

NewStart:
        For new_RcntA As Integer = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 2
            If GlobalVariable1.cDs.Tables(0).Rows(new_RcntA + 1)(0) = GlobalVariable1.cDs.Tables(0).Rows(new_RcntA)(0) Then
                GlobalVariable1.cDs.Tables(0).Rows.RemoveAt(new_RcntA + 1)
                GoTo NewStart
            End If
        Next
BackLogiStart:
        For new_RcntA As Integer = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 2
            If GlobalVariable1.cDs.Tables(0).Rows(new_RcntA)(0) = "Above+1" Then
                GlobalVariable1.cDs.Tables(0).Rows.RemoveAt(new_RcntA)
                GoTo BackLogiStart
            End If
        Next

        ' Always drops the last row, so at least one row must remain here.
        GlobalVariable1.cDs.Tables(0).Rows.RemoveAt(GlobalVariable1.cDs.Tables(0).Rows.Count - 1)

check14:
        DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)

        Return GlobalVariable1.cDs

    End Function
    ''' <summary>
    ''' Appends the grid as tab-separated text to the file named through the FrmSaveAs dialog.
    ''' </summary>
    Private Sub MenuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSaveAs.Click
        Dim myFrmSaveAs As New FrmSaveAs()

        myFrmSaveAs.ShowDialog()

        Dim firstString As String = GlobalVariable1.SavaAsFilename
        Dim strfileExt As String = GlobalVariable1.SaveAsFileExt
        ' A VB string compared to Nothing is also equal when empty, so both a cancelled dialog and
        ' an empty name end the handler here.
        If firstString = Nothing Then
            Exit Sub
        Else

        End If

        Dim sSavFil As String = firstString

        Dim count1 As Integer = 0
        Dim mystr1 As String
        Dim Rcount As Integer = 0

        Dim strHead As String = ""
        Dim strRows As String = ""

        Try
            ' The True argument opens the file in append mode, so saving twice to one file writes
            ' a second header and row block after the first.
            Dim sw As StreamWriter = New StreamWriter(sSavFil, True)
            Dim Firstclnval As String = Nothing

            For count1 = 0 To DataGridView1.Columns.Count - 1

                ' Uses column Names, not header captions, each followed by a tab.
                Firstclnval &= DataGridView1.Columns(count1).Name & Chr(9)
            Next
            sw.WriteLine(Firstclnval)

            For Rcount = 0 To DataGridView1.Rows.Count - 1
                For count1 = 0 To DataGridView1.Columns.Count - 1
                    ' Each cell is written as its text plus a space and a tab; DBNull cells become
                    ' an empty field.
                    If Not TypeOf DataGridView1.Item(count1, Rcount).Value Is System.DBNull Then
                        mystr1 = DataGridView1.Item(count1, Rcount).Value
                        strRows = strRows + mystr1 + " " + Chr(9)

                    Else

                        mystr1 = ""
                        strRows = strRows + mystr1 + " " + Chr(9)
                    End If

                Next
                sw.WriteLine(strRows)
                strRows = ""
            Next
            sw.Close()
            MessageBox.Show("File Saved Successfully", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        Catch Ex As Exception
            MessageBox.Show("Error occured while writing to the file." + Ex.ToString())
        End Try

    End Sub
    ''' <summary>
    ''' Copies the grid to a new worksheet in the host workbook, and then closes the form whether or
    ''' not anything was exported.
    ''' </summary>
    Private Sub MenuExcel_Click(sender As Object, e As EventArgs) Handles MenuExcel.Click

        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Else
            ' The sheet is added after the sheet chosen by AVSheet, and the new sheet becomes the
            ' active sheet that the lines below write to.
            GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            Dim sheetData As String = GlobalVariable1.GFName
            Try
                ' A missing key or a name Excel rejects is swallowed, and the sheet keeps its
                ' default name.
                Dim rName As String = GlobalVariable1.ListOfSheetNames(sheetData)
                Globals.ThisAddIn.Application.ActiveSheet.Name = rName
            Catch ex As Exception

            End Try

            For R As Integer = 0 To DataGridView1.RowCount - 1
                For C As Integer = 0 To DataGridView1.ColumnCount - 1
                    ' Header row 1 is written inside the innermost loop, so it is rewritten for
                    ' every data cell; the final headers are the same as writing them once.
                    For Hdr As Integer = 1 To DataGridView1.Columns.Count
                        If DataGridView1.Columns(Hdr - 1).Name.Contains("PercentageOf") Then
                            ' For columns whose name contains PercentageOf, any "%" in the header
                            ' text is written out as "PerCentageOf".
                            Globals.ThisAddIn.Application.Cells(1, Hdr) = DataGridView1.Columns(Hdr - 1).HeaderText.Replace("%", "PerCentageOf")
                        Else
                            Globals.ThisAddIn.Application.Cells(1, Hdr) = DataGridView1.Columns(Hdr - 1).HeaderText
                        End If
                        ' Excel cells are 1-based and row 1 holds headers, so grid cell (row 0,
                        ' column 0) lands in A2.
                        Globals.ThisAddIn.Application.Cells(R + 2, C + 1) = DataGridView1.Item(C, R).Value.ToString()
                    Next
                Next
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange().VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange().HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

        End If

        Me.Close()
        GlobalVariable1.EnableDisableMenuAfterExcelView()
    End Sub
End Class
