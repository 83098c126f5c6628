' Lets the user send one rule's rows to a sampling form, and can also requery the source table for
' the rows whose keys are listed in the first grid. Btn_Sampling_Click treats cDs.Tables(0) as the
' rows of the rule grids laid end to end, in grid order. It cuts out the block that belongs to the
' selected tab and binds that block to a new FrmExtractSamplingSize dialog. DataGridView1_Details
' builds an OR filter from the first grid's key cells, using KeyLiteral to format non-date values.
' It runs the query and stores the result in cDs, which is the table the button later slices.
' Option Compare Text makes the "=" tests on tab names and DisplayType ignore case.
Option Compare Text

Imports System.Math
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports System.Data.OleDb
Imports System.Text  ' For StringBuilder
Imports System.Globalization
Imports Wincer_HtmlTextEditor
Imports System.Windows.Forms

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the block of rows for the selected rule tab by counting grid rows. It skips the row
    ''' counts of every lower-numbered grid and takes the row count of the tab's own grid. For
    ''' example, grids of 4, 6 and 5 rows on TabPage_Rule3 skip 10 rows and take rows 10 to 14.
    ''' Whatever happens, the form closes afterwards.
    ''' </summary>
    Private Sub Btn_Sampling_Click(sender As Object, e As EventArgs) Handles Btn_Sampling.Click
        Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Try
                    Ds_Export = New DataTable
                    ' Ds_Export points at the same table object as cDs here; the copy made by the
                    ' next CopyToDataTable is what keeps cDs from changing.
                    Ds_Export = cDs.Tables(0)
                    Dim iCount As Integer = 0
                    iCount = DataGridView1.RowCount
                    ' Rule 1 starts at row 0, so it only needs Take. CopyToDataTable throws
                    ' InvalidOperationException when the slice has no rows. The empty Catch
                    ' swallows it, no dialog appears, and the form still closes.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Take(iCount).CopyToDataTable()
                    ' A TopMost form stays above ordinary windows, so this is cleared before the
                    ' modal dialog opens.
                    TopMost = False
                    Dim FrmSampleExport As New FrmExtractSamplingSize
                    FrmSampleExport.DataGridView1.DataSource = Ds_Export
                    ' ShowDialog blocks until the sampling form closes; a form shown modally is
                    ' not disposed on close, hence the explicit Dispose after it.
                    FrmSampleExport.ShowDialog()
                    FrmSampleExport.Dispose()

                Catch ex As Exception
                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim iRange1 As Integer = 0
                    Dim iRange2 As Integer = 0
                    Dim iRange3 As Integer = 0
                    iRange1 = DataGridView1.RowCount
                    iRange2 = DataGridView2.RowCount
                    iRange3 = DataGridView3.RowCount
                    ' Rule 2 skips the first grid's rows and takes as many as the second grid
                    ' shows; DataGridView3's count plays no part in the slice.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(iRange1).Take(iRange2).CopyToDataTable()
                    TopMost = False
                    Dim FrmSampleExport As New FrmExtractSamplingSize
                    FrmSampleExport.DataGridView1.DataSource = Ds_Export
                    FrmSampleExport.ShowDialog()
                    FrmSampleExport.Dispose()

                Catch ex As Exception
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim iRange1 As Integer = 0
                    Dim iRange2 As Integer = 0
                    Dim iRange3 As Integer = 0
                    Dim iRangeEnd As Integer = 0
                    iRange1 = DataGridView1.RowCount
                    iRange2 = DataGridView2.RowCount
                    iRange3 = DataGridView3.RowCount
                    ' Start of block 3 is the sum of the two earlier grids' row counts.
                    iRangeEnd = iRange1 + iRange2
                    ' If fewer rows remain than iRange3, Take returns only those left; if none
                    ' remain, CopyToDataTable throws and the catch below swallows it.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(iRangeEnd).Take(iRange3).CopyToDataTable()
                    TopMost = False
                    Dim FrmSampleExport As New FrmExtractSamplingSize
                    FrmSampleExport.DataGridView1.DataSource = Ds_Export
                    FrmSampleExport.ShowDialog()
                    FrmSampleExport.Dispose()

                Catch ex As Exception
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim iRange1 As Integer = 0
                    Dim iRange2 As Integer = 0
                    Dim iRange3 As Integer = 0
                    Dim iRange4 As Integer = 0
                    Dim iRangeEnd As Integer = 0
                    iRange1 = DataGridView1.RowCount
                    iRange2 = DataGridView2.RowCount
                    iRange3 = DataGridView3.RowCount
                    iRange4 = DataGridView4.RowCount
                    ' Same offset rule for rule 4: rows of grids 1 to 3 are skipped.
                    iRangeEnd = iRange1 + iRange2 + iRange3
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(iRangeEnd).Take(iRange4).CopyToDataTable()
                    TopMost = False
                    Dim FrmSampleExport As New FrmExtractSamplingSize
                    FrmSampleExport.DataGridView1.DataSource = Ds_Export
                    FrmSampleExport.ShowDialog()
                    FrmSampleExport.Dispose()

                Catch ex As Exception
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim iRange1 As Integer = 0
                    Dim iRange2 As Integer = 0
                    Dim iRange3 As Integer = 0
                    Dim iRange4 As Integer = 0
                    Dim iRange5 As Integer = 0
                    Dim iRangeEnd As Integer = 0
                    iRange1 = DataGridView1.RowCount
                    iRange2 = DataGridView2.RowCount
                    iRange3 = DataGridView3.RowCount
                    iRange4 = DataGridView4.RowCount
                    iRange5 = DataGridView5.RowCount
                    ' Rule 5 skips the rows of grids 1 to 4.
                    iRangeEnd = iRange1 + iRange2 + iRange3 + iRange4
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(iRangeEnd).Take(iRange5).CopyToDataTable()
                    TopMost = False
                    Dim FrmSampleExport As New FrmExtractSamplingSize
                    FrmSampleExport.DataGridView1.DataSource = Ds_Export
                    FrmSampleExport.ShowDialog()
                    FrmSampleExport.Dispose()

                Catch ex As Exception
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim iRange1 As Integer = 0
                    Dim iRange2 As Integer = 0
                    Dim iRange3 As Integer = 0
                    Dim iRange4 As Integer = 0
                    Dim iRange5 As Integer = 0
                    Dim iRange6 As Integer = 0
                    Dim iRangeEnd As Integer = 0
                    iRange1 = DataGridView1.RowCount
                    iRange2 = DataGridView2.RowCount
                    iRange3 = DataGridView3.RowCount
                    iRange4 = DataGridView4.RowCount
                    iRange5 = DataGridView5.RowCount
                    iRange6 = DataGridView6.RowCount
                    ' Rule 6 skips the rows of grids 1 to 5.
                    iRangeEnd = iRange1 + iRange2 + iRange3 + iRange4 + iRange5
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(iRangeEnd).Take(iRange6).CopyToDataTable()
                    TopMost = False
                    Dim FrmSampleExport As New FrmExtractSamplingSize
                    FrmSampleExport.DataGridView1.DataSource = Ds_Export
                    FrmSampleExport.ShowDialog()
                    FrmSampleExport.Dispose()

                Catch ex As Exception
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim iRange1 As Integer = 0
                    Dim iRange2 As Integer = 0
                    Dim iRange3 As Integer = 0
                    Dim iRange4 As Integer = 0
                    Dim iRange5 As Integer = 0
                    Dim iRange6 As Integer = 0
                    Dim iRange7 As Integer = 0
                    Dim iRangeEnd As Integer = 0
                    iRange1 = DataGridView1.RowCount
                    iRange2 = DataGridView2.RowCount
                    iRange3 = DataGridView3.RowCount
                    iRange4 = DataGridView4.RowCount
                    iRange5 = DataGridView5.RowCount
                    iRange6 = DataGridView6.RowCount
                    iRange7 = DataGridView7.RowCount
                    ' Rule 7 skips the rows of grids 1 to 6.
                    iRangeEnd = iRange1 + iRange2 + iRange3 + iRange4 + iRange5 + iRange6
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(iRangeEnd).Take(iRange7).CopyToDataTable()
                    TopMost = False
                    Dim FrmSampleExport As New FrmExtractSamplingSize
                    FrmSampleExport.DataGridView1.DataSource = Ds_Export
                    FrmSampleExport.ShowDialog()
                    FrmSampleExport.Dispose()

                Catch ex As Exception
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim iRange1 As Integer = 0
                    Dim iRange2 As Integer = 0
                    Dim iRange3 As Integer = 0
                    Dim iRange4 As Integer = 0
                    Dim iRange5 As Integer = 0
                    Dim iRange6 As Integer = 0
                    Dim iRange7 As Integer = 0
                    Dim iRange8 As Integer = 0
                    Dim iRangeEnd As Integer = 0
                    iRange1 = DataGridView1.RowCount
                    iRange2 = DataGridView2.RowCount
                    iRange3 = DataGridView3.RowCount
                    iRange4 = DataGridView4.RowCount
                    iRange5 = DataGridView5.RowCount
                    iRange6 = DataGridView6.RowCount
                    iRange7 = DataGridView7.RowCount
                    iRange8 = DataGridView8.RowCount
                    ' Rule 8 skips the rows of grids 1 to 7.
                    iRangeEnd = iRange1 + iRange2 + iRange3 + iRange4 + iRange5 + iRange6 + iRange7
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(iRangeEnd).Take(iRange8).CopyToDataTable()
                    TopMost = False
                    Dim FrmSampleExport As New FrmExtractSamplingSize
                    FrmSampleExport.DataGridView1.DataSource = Ds_Export
                    FrmSampleExport.ShowDialog()
                    FrmSampleExport.Dispose()

                Catch ex As Exception
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim iRange1 As Integer = 0
                    Dim iRange2 As Integer = 0
                    Dim iRange3 As Integer = 0
                    Dim iRange4 As Integer = 0
                    Dim iRange5 As Integer = 0
                    Dim iRange6 As Integer = 0
                    Dim iRange7 As Integer = 0
                    Dim iRange8 As Integer = 0
                    Dim iRange9 As Integer = 0
                    Dim iRangeEnd As Integer = 0
                    iRange1 = DataGridView1.RowCount
                    iRange2 = DataGridView2.RowCount
                    iRange3 = DataGridView3.RowCount
                    iRange4 = DataGridView4.RowCount
                    iRange5 = DataGridView5.RowCount
                    iRange6 = DataGridView6.RowCount
                    iRange7 = DataGridView7.RowCount
                    iRange8 = DataGridView8.RowCount
                    iRange9 = DataGridView9.RowCount
                    ' Rule 9 skips the rows of grids 1 to 8.
                    iRangeEnd = iRange1 + iRange2 + iRange3 + iRange4 + iRange5 + iRange6 + iRange7 + iRange8
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(iRangeEnd).Take(iRange9).CopyToDataTable()
                    TopMost = False
                    Dim FrmSampleExport As New FrmExtractSamplingSize
                    FrmSampleExport.DataGridView1.DataSource = Ds_Export
                    FrmSampleExport.ShowDialog()
                    FrmSampleExport.Dispose()

                Catch ex As Exception
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim iRange1 As Integer = 0
                    Dim iRange2 As Integer = 0
                    Dim iRange3 As Integer = 0
                    Dim iRange4 As Integer = 0
                    Dim iRange5 As Integer = 0
                    Dim iRange6 As Integer = 0
                    Dim iRange7 As Integer = 0
                    Dim iRange8 As Integer = 0
                    Dim iRange9 As Integer = 0
                    Dim iRange10 As Integer = 0
                    Dim iRangeEnd As Integer = 0
                    iRange1 = DataGridView1.RowCount
                    iRange2 = DataGridView2.RowCount
                    iRange3 = DataGridView3.RowCount
                    iRange4 = DataGridView4.RowCount
                    iRange5 = DataGridView5.RowCount
                    iRange6 = DataGridView6.RowCount
                    iRange7 = DataGridView7.RowCount
                    iRange8 = DataGridView8.RowCount
                    iRange9 = DataGridView9.RowCount
                    iRange10 = DataGridView10.RowCount
                    ' Rule 10 skips the rows of grids 1 to 9; Integer addition of the counts would
                    ' overflow only past about two billion rows.
                    iRangeEnd = iRange1 + iRange2 + iRange3 + iRange4 + iRange5 + iRange6 + iRange7 + iRange8 + iRange9
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(iRangeEnd).Take(iRange10).CopyToDataTable()
                    TopMost = False
                    Dim FrmSampleExport As New FrmExtractSamplingSize
                    FrmSampleExport.DataGridView1.DataSource = Ds_Export
                    FrmSampleExport.ShowDialog()
                    FrmSampleExport.Dispose()

                Catch ex As Exception
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    TopMost = False
                    Dim FrmSampleExport As New FrmExtractSamplingSize
                    ' Unlike the rule tabs, the whole table is bound without a copy, so the
                    ' dialog's grid shares the very DataTable held in cDs.Tables(0).
                    FrmSampleExport.DataGridView1.DataSource = Ds_Export
                    FrmSampleExport.ShowDialog()
                    FrmSampleExport.Dispose()
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try
        ' Also reached when the selected tab matches none of the names above, in which case no
        ' dialog is shown.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns every row of DataGridView1 into one OR term of a WHERE clause and reads the matching
    ''' rows from tabname. It writes them to cDs and rebinds the same grid, so the grid that
    ''' supplied the keys ends up showing the matched records. DisplayType chooses the shape of each
    ''' term: a single key in Summary, a key pair in Details, and otherwise a single key always
    ''' quoted as text.
    ''' </summary>
    Private Sub DataGridView1_Details()
        Dim strcond As String = Nothing
        ' With no rows there is nothing to match, so cDs and the grid stay as they are.
        If DataGridView1.Rows.Count = 0 Then Exit Sub
        Try
            If DisplayType = "Summary" Then
                For iLoop As Integer = 0 To (DataGridView1.Rows.Count - 1)
                    CelValue = DataGridView1.Rows(iLoop).Cells(0).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        ' Date keys are compared as dd/MM/yyyy text on both sides, so any time
                        ' part is ignored; the cell text is quoted with apostrophes doubled, e.g.
                        ' O'Neil becomes 'O''Neil'.
                        strcond = strcond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=" & "format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        ' KeyLiteral decides whether the key goes in bare or quoted; for example,
                        ' a numeric cell 12 gives [Field]=12 OR .
                        strcond = strcond & "[" & gReFirstFld & "]=" & KeyLiteral(CelValue) & " OR "
                    End If
                Next
                ' These four trims strip the trailing " OR " one character class at a time,
                ' working backwards, so they must run in this order.
                strcond = strcond.TrimEnd(" ")
                strcond = strcond.TrimEnd("R")
                strcond = strcond.TrimEnd("O")
                strcond = strcond.TrimEnd(" ")
            ElseIf DisplayType = "Details" Then
                For iLoop As Integer = 0 To (DataGridView1.Rows.Count - 1)
                    CelValue = DataGridView1.Rows(iLoop).Cells(0).Value
                    CelValue1 = DataGridView1.Rows(iLoop).Cells(1).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        ' Each pair is bracketed so that AND binds inside a row and OR only
                        ' between rows, giving (… and …) OR (… and …).
                        strcond = strcond & "(" & "format([" & gReFirstFld & "],'dd/MM/yyyy')=" & "format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & KeyLiteral(CelValue1) & ")" & " OR "
                    Else
                        strcond = strcond & "(" & "[" & gReFirstFld & "]=" & KeyLiteral(CelValue) & " and [" & gReSecFld & "]=" & KeyLiteral(CelValue1) & ")" & " OR "
                    End If
                Next
                strcond = strcond.TrimEnd(" ")
                strcond = strcond.TrimEnd("R")
                strcond = strcond.TrimEnd("O")
                strcond = strcond.TrimEnd(" ")
            Else
                For iLoop As Integer = 0 To (DataGridView1.RowCount - 1)
                    CelValue = DataGridView1.Rows(iLoop).Cells(0).Value
                    CelValue1 = DataGridView1.Rows(iLoop).Cells(1).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        strcond = strcond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=" & "format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        ' Unlike the other two modes, non-date keys are always quoted text here,
                        ' so numeric cells are compared as strings.
                        strcond = strcond & "[" & gReFirstFld & "]=" & "'" & Replace(CelValue & "", "'", "''") & "' OR "
                    End If

                Next
                strcond = strcond.TrimEnd(" ")
                strcond = strcond.TrimEnd("R")
                strcond = strcond.TrimEnd("O")
                strcond = strcond.TrimEnd(" ")
            End If

        Catch ex As Exception
        End Try
        ' If building strcond threw, the empty catch above left strcond with only the terms built
        ' so far, and the query below still runs with them.
        Try
            Dim iRESelFld_ToDis As String = Nothing
            ' Builds the select list as [a],[b],… from gRESelFld_ToDis; the trailing comma is
            ' trimmed next.
            For iLoop As Integer = 0 To gRESelFld_ToDis.Count - 1
                iRESelFld_ToDis = iRESelFld_ToDis & "[" & gRESelFld_ToDis.Item(iLoop).ToString & "],"
            Next
            ' With an empty gRESelFld_ToDis the string is still Nothing, so TrimEnd raises an
            ' exception and the catch at the end shows its message instead of querying.
            iRESelFld_ToDis = iRESelFld_ToDis.TrimEnd(",")

            If DisplayType = "Summary" Then
                ' gReActualcond is expected to start with WHERE. Replacing it with " and " appends
                ' the rule's own filter after the key terms, which are bracketed so that it applies
                ' to every one of them. Only the first WHERE in it is replaced, so a WHERE inside a
                ' text value stays. If gReActualcond is empty, nothing is appended.
                QryStr = "Select " & iRESelFld_ToDis & " from [" & tabname & "] WHERE (" & strcond & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            ElseIf DisplayType = "Details" Then
                ' All three branches build the same query text, because the mode only affects how
                ' strcond was built.
                QryStr = "Select " & iRESelFld_ToDis & " from [" & tabname & "] WHERE (" & strcond & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            Else
                QryStr = "Select " & iRESelFld_ToDis & " from [" & tabname & "] WHERE (" & strcond & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            End If

            ' This replaces cDs, which Btn_Sampling_Click slices, so later sampling works on these
            ' requeried rows.
            cDs = FillDataset(QryStr, CommandType.Text, Nothing)
            Me.ResumeLayout()
            ExtensionMethods.DoubleBuffered(DataGridView1, True)
            ' Binding to the new table replaces the grid's contents, including the key rows that
            ' were just read.
            DataGridView1.DataSource = cDs.Tables(0)
        Catch ex As Exception
            ' Errors from the column list, the query or the binding are shown to the user; errors
            ' while building strcond are not.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a value ready to place after "=" in the query. A number or Boolean cell such as
    ''' 1.5, 1e3 or True goes in bare. Text is quoted, also text that looks like a number (a
    ''' code such as "007").
    ''' </summary>
    Private Function KeyLiteral(ByVal value As Object) As String
        ' Concatenation gives the text form of the cell using the current culture, so a Double 1.5
        ' becomes "1,5" in a comma-decimal culture. It then fails the invariant parse below and is
        ' quoted as '1,5'.
        Dim text As String = value & ""
        Dim number As Double
        Dim flag As Boolean
        ' The String test comes first and short-circuits, so text cells are never parsed. NaN and
        ' infinity are excluded so that words like NaN are not placed bare. A Boolean cell gives
        ' "True" or "False", which Boolean.TryParse accepts.
        If Not TypeOf value Is String AndAlso ((Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, number) AndAlso Not Double.IsNaN(number) AndAlso Not Double.IsInfinity(number)) OrElse Boolean.TryParse(text, flag)) Then
            Return text
        End If
        ' Everything else is wrapped in single quotes with each apostrophe doubled, so a cell
        ' holding It's becomes 'It''s'.
        Return "'" & Replace(text, "'", "''") & "'"
    End Function

End Class
