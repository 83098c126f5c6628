' Handles the result grid of a key field stratification: a double-click on a band row builds a
' SELECT for that band and opens it in a drill-down form, and other handlers cover column sizing,
' header-click statistics, percentage bar painting, printing and number and date format menus. The
' drill-down goes in a fixed order: the double-click stores the row in selRowNum, then
' AddGroupByClauseForDrillDown reads that row into gDGVcurrentValueGroupBy, then the query is put
' together. Option Compare Text makes every = and <> string comparison in this file
' case-insensitive, so a label of "lower bound" matches "Lower Bound".
Option Compare Text
Imports System.Windows.Forms
Imports Microsoft
Imports System
Imports WINCER_Tab
Imports WINCER_GRD
Imports SolroTix.MyDataGridView
Imports System.Drawing.Printing
Partial Public Class FrmAnaKeyFieldStratisficationResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a WHERE clause that pins each group-by field to its value in the selected row, and
    ''' stores it in gDGVcurrentValueGroupBy. A string compared with Nothing is also equal when it
    ''' is empty, so an empty gReGroupBy skips the whole step.
    ''' </summary>
    Private Sub AddGroupByClauseForDrillDown()
        Dim strWhere As String = Nothing
        If gReGroupBy <> Nothing Then
            ' The square brackets are removed before splitting on commas, so "[A],[B]" gives the
            ' names A and B.
            Dim strGroupBy As String = gReGroupBy.ToString.Replace("[", "")
            strGroupBy = strGroupBy.Replace("]", "")
            Dim arrFields() As String = strGroupBy.Split(","c)
            For i As Integer = 0 To arrFields.Count - 1
                If arrFields.GetValue(i).ToString <> Nothing Then
                    ' Each field's condition depends on its type: text is quoted, dates are
                    ' compared through format(), and numbers go in bare. A field that matches none
                    ' of the three types adds nothing.
                    If IsCharacterField(arrFields.GetValue(i).ToString) Then
                        Try
                            Dim colIndex As Integer = DataGridView1.Rows(selRowNum).Cells(arrFields.GetValue(i).ToString).ColumnIndex
                            ' An empty cell counts as equal to Nothing here, so it becomes IS NULL
                            ' rather than ='' .
                            If DataGridView1.Rows(selRowNum).Cells(colIndex).Value.ToString = Nothing Then
                                strWhere = strWhere & arrFields.GetValue(i).ToString & " IS NULL and "
                            Else
                                ' Single quotes are doubled so that a value such as O'Neil stays
                                ' inside the SQL literal.
                                strWhere = strWhere & arrFields.GetValue(i).ToString & "='" & Replace(CStr(DataGridView1.Rows(selRowNum).Cells(arrFields.GetValue(i).ToString).Value), "'", "''") & "' and "
                            End If
                        Catch ex As Exception

                        End Try
                    ElseIf isDateField(arrFields.GetValue(i).ToString) Then
                        Dim strDate As String = DataGridView1.Rows(selRowNum).Cells(arrFields.GetValue(i).ToString).Value
                        ' The row's date text is matched against the column formatted as
                        ' dd/mm/yyyy, so the grid text must be in that day-first form to match.
                        strWhere = strWhere & "format(" & arrFields.GetValue(i).ToString & ",""dd/mm/yyyy"")= '" & Replace(strDate, "'", "''") & "' and "
                    ElseIf isNumericField(arrFields.GetValue(i).ToString) Then
                        ' Numeric values go in unquoted, written in the invariant culture.
                        strWhere = strWhere & arrFields.GetValue(i).ToString & "=" & Convert.ToString(DataGridView1.Rows(selRowNum).Cells(arrFields.GetValue(i).ToString).Value, System.Globalization.CultureInfo.InvariantCulture) & " and "
                    End If
                End If
            Next
            ' Each condition ends in " and ", which is five characters, so cutting the last five
            ' removes the trailing connector.
            strWhere = strWhere.Substring(0, strWhere.Length - 5)
            strWhere = " Where " & strWhere
            gDGVcurrentValueGroupBy = strWhere
        End If
    End Sub

    ''' <summary>
    ''' Turns the double-clicked band row into a SELECT over tabname, stores it in DrillQryString
    ''' and shows FrmDrillDownResult as a modal dialog. The first cell of the row holds the band
    ''' label, and that label picks the range condition.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim MakeFirstTable As String = Nothing
        gDrilledDownVar = Nothing
        selRowNum = DataGridView1.CurrentCell.RowIndex
        ' The band label is read before AddGroupByClauseForDrillDown runs, since that method needs
        ' selRowNum, which is set on the line above.
        gDGVcurrentValue = DataGridView1.Rows(selRowNum).Cells(0).Value
        AddGroupByClauseForDrillDown()
        Dim st() As String
        Dim ed() As String
        Dim KeyValue As String = Nothing
        Dim strKeyField As String = LabelIndex.Text
        Dim gMinValue As String
        Dim gMaxValue As String
        ' If no key value is chosen in the combo, SelectedItem is Nothing and the exception is
        ' swallowed. KeyValue then stays Nothing, and the query leaves out the key field
        ' condition.
        Try
            KeyValue = CBOKeyField.SelectedItem.ToString
        Catch ex As Exception

        End Try

        ' The key value is shaped by which list holds the key field name: a date gets
        ' CDate('...'), a text value is quoted with its apostrophes doubled, and numeric and money
        ' values stay unquoted.
        If Len(KeyValue) <> 0 Then
            For x As Integer = 0 To gCFNum.Count - 1
                If LCase(gCFNum(x).ToString) = LCase(strKeyField) Then
                    KeyValue = KeyValue
                End If
            Next
            For x As Integer = 0 To gCFMoney.Count - 1
                If LCase(gCFMoney(x).ToString) = LCase(strKeyField) Then
                    KeyValue = KeyValue
                End If
            Next
            For x As Integer = 0 To gCFDate.Count - 1
                If LCase(gCFDate(x).ToString) = LCase(strKeyField) Then
                    KeyValue = "CDate('" & Replace(KeyValue, "'", "''") & "')"
                End If
            Next
            For x As Integer = 0 To gCFStr.Count - 1
                If LCase(gCFStr(x).ToString) = LCase(strKeyField) Then
                    KeyValue = "'" & Replace(KeyValue, "'", "''") & "'"
                End If
            Next
        End If

        ' Each branch chooses the band condition (below gmin, above gmax, null, or a range read
        ' from the label) and adds gReActualcond and the group-by clause. The first "where" in
        ' each is turned into " and " so that they follow the band condition.
        If KeyValue = Nothing Then
            If gDGVcurrentValue.Trim = "Lower Bound" Then
                If gReGroupBy = Nothing Then
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " < " & gmin & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
                Else
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " < " & gmin & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
                End If
            ElseIf gDGVcurrentValue.Trim = "Upper Bound" Then
                Dim upperCount As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " > " & gmax & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
                Else
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " > " & gmax & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
                End If
            ElseIf gDGVcurrentValue.Trim = "Blanks" Then
                Dim upperCount As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " is null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
                Else
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " is null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
                End If
            Else
                ' Parses a range label. For example ">=100 to <=200" loses its "=" to become ">100
                ' to <200". Split on ">" keeps "100 to <200". Split on "t" gives a min of "100 "
                ' and a remainder of "o <200". Split on "<" gives a max of "200".
                gDGVcurrentValue = gDGVcurrentValue.Replace("=", Nothing)
                st = gDGVcurrentValue.Split(">"c)
                gDGVcurrentValue = st(1)
                st = gDGVcurrentValue.Split("t"c)
                gMinValue = st(0)
                gDGVcurrentValue = st(1)
                ed = gDGVcurrentValue.Split("<"c)
                gMaxValue = ed(1)
                If gReGroupBy = Nothing Then
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " >= " & gMinValue & " and " & gReFirstFld & " <=" & gMaxValue & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
                Else
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " >= " & gMinValue & " and " & gReFirstFld & " <=" & gMaxValue & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
                End If
            End If
        Else
            ' This branch is the same as the one above, with a trailing [key]=value condition
            ' added to each query.
            If gDGVcurrentValue = "Lower Bound" Then
                If gReGroupBy = Nothing Then
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " < " & gmin & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and [" & strKeyField & "]=" & KeyValue & " "
                Else
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " < " & gmin & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1) & " and [" & strKeyField & "]=" & KeyValue & " "
                End If
            ElseIf gDGVcurrentValue = "Upper Bound" Then
                Dim upperCount As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " > " & gmax & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and [" & strKeyField & "]=" & KeyValue & " "
                Else
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " > " & gmax & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1) & " and [" & strKeyField & "]=" & KeyValue & " "
                End If
            ElseIf gDGVcurrentValue = "Blanks" Then
                Dim upperCount As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " is null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and [" & strKeyField & "]=" & KeyValue & " "
                Else
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " is null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1) & " and [" & strKeyField & "]=" & KeyValue & " "
                End If
            Else
                gDGVcurrentValue = gDGVcurrentValue.Replace("=", Nothing)
                st = gDGVcurrentValue.Split(">"c)
                gDGVcurrentValue = st(1)
                st = gDGVcurrentValue.Split("t"c)
                gMinValue = st(0)
                gDGVcurrentValue = st(1)
                ed = gDGVcurrentValue.Split("<"c)
                gMaxValue = ed(1)
                If gReGroupBy = Nothing Then
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " >= " & gMinValue & " and " & gReFirstFld & " <=" & gMaxValue & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and [" & strKeyField.ToString & "]=" & KeyValue & " "
                Else
                    MakeFirstTable = "Select " & GetCurrentFileFIeldsWithoutSC_NO() & " from [" & tabname & "] where " & gReFirstFld & " >= " & gMinValue & " and " & gReFirstFld & " <=" & gMaxValue & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1) & " and [" & strKeyField & "]=" & KeyValue & " "
                End If
            End If
        End If

        ResultFormName = "Key field stratification"
        Dim newmakeFirstTable As New FrmDrillDownResult
        ' DrillQryString and ResultFormName are set before the modal dialog opens. The form is
        ' disposed once it closes.
        DrillQryString = MakeFirstTable
        newmakeFirstTable.ShowDialog()
        newmakeFirstTable.Dispose()
    End Sub
    ''' <summary>
    ''' Shows the record label and puts the grid back into single cell selection after a header
    ''' click.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        lblRecords.Visible = True
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
    End Sub
    ''' <summary>
    ''' Turns off automatic sizing and widens any column whose visible cells need more room. Columns
    ''' are never made narrower, so widths only grow as the user scrolls.
    ''' </summary>
    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For Each c As DataGridViewColumn In DataGridView1.Columns
            If c.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True) > c.Width Then
                c.Width = c.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Selects the clicked column alone and copies its Tag to the form. It also records its index
    ''' in ColumnIndex before ShowStatistics runs.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        With DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
    End Sub
    ''' <summary>
    ''' Columns named with the PercentageOf prefix get a "%_" header and a custom painted bar, with
    ''' two-decimal formatting.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        Try
            If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
                ' A column name shorter than 12 characters makes Substring throw. The empty Catch
                ' absorbs this, so such cells get the default painting.
                If DataGridView1.Columns(e.ColumnIndex).Name.Substring(0, 12) = "PercentageOf" Then
                    DataGridView1.Columns(e.ColumnIndex).HeaderText = DataGridView1.Columns(e.ColumnIndex).Name.Replace("PercentageOf", "%_")
                    Bar.PintaDegradado(RandomRGBColor, e, e.Value)
                    ' Setting Handled tells the grid that the cell is already painted, which stops
                    ' its default drawing over the bar.
                    e.Handled = True
                    DataGridView1.Columns(e.ColumnIndex).DefaultCellStyle.Format = "f2"
                End If

            End If


        Catch
        End Try


        ' This runs for every painted cell, outside the Try, so the status and statistics refresh
        ' on each repaint once a column Tag has been set.
        UpDateMyStatus()
        If Me.Tag <> Nothing Then
            ShowStatistics()
        End If
    End Sub
    Private Sub DataGridView1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
    End Sub

#Region "Printing Stuff "
    ''' <summary>
    ''' The preview only opens when SetupThePrinting succeeds. In the code shown it always returns
    ''' True.
    ''' </summary>
    Private Sub Mnu_PrintReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_PrintReports.Click
        If SetupThePrinting() Then
            Dim MyPrintPreviewDialog As New PrintPreviewDialog
            MyPrintPreviewDialog.Document = MyPrintDocument
            MyPrintPreviewDialog.ShowDialog()
            MyPrintPreviewDialog.Dispose()
        End If
    End Sub
    Private Sub MyPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles MyPrintDocument.PrintPage
        ' DrawDataGridView returns True while rows are left to print, and HasMorePages then asks
        ' the print document for another page.
        Dim more As Boolean = MyDataGridViewPrinter.DrawDataGridView(e.Graphics)
        If more = True Then
            e.HasMorePages = True
        End If
    End Sub
    ''' <summary>
    ''' Sets up MyPrintDocument and a new MyDataGridViewPrinter for the grid. The print dialog is
    ''' configured but never shown, so its default PrinterSettings and page settings are used.
    ''' </summary>
    Private Function SetupThePrinting() As Boolean
        Dim MyPrintDialog As PrintDialog = New PrintDialog()
        MyPrintDialog.AllowCurrentPage = False
        MyPrintDialog.AllowPrintToFile = False
        MyPrintDialog.AllowSelection = False
        MyPrintDialog.AllowSomePages = False
        MyPrintDialog.PrintToFile = False
        MyPrintDialog.ShowHelp = False
        MyPrintDialog.ShowNetwork = False

        Dim strArr() As String
        ' Splitting the path in s on backslashes and taking the last part leaves just the
        ' workbook's file name for the header.
        strArr = s.Split("\"c)


        ' The header text lists the workbook, the worksheet with its trailing "$" trimmed, the
        ' function name and the time of printing.
        Dim CompHeader As String = vbCrLf + vbCrLf + "Company Name   : ABC Company  " + vbCrLf + _
            "Company Address: Bangalore " + vbCrLf + _
            "Workbook Name  : " + strArr(strArr.Length - 1) + "  " + vbCrLf + _
            "WorkSheet Name : " + tabname.TrimEnd("$"c) + vbCrLf + _
            "Function Name  : " + GFName + "      " + vbCrLf + _
            "Performed On   : " + Now + vbCrLf + vbCrLf + vbCrLf

        MyPrintDocument.PrinterSettings = MyPrintDialog.PrinterSettings
        MyPrintDocument.DefaultPageSettings = MyPrintDialog.PrinterSettings.DefaultPageSettings
        ' Margins are in hundredths of an inch, so 40 gives 0.4 inch on every side.
        MyPrintDocument.DefaultPageSettings.Margins = New Margins(40, 40, 40, 40)

        ' The printer gets the header text, a 10-point Tahoma font and blue as a colour, along
        ' with the grid and the document.
        MyDataGridViewPrinter = New Report_DataGridViewPrinter(DataGridView1, MyPrintDocument, False, True, CompHeader, New Font("Tahoma", 10, FontStyle.Regular, GraphicsUnit.Point), Color.Blue, True)

        Return True
    End Function

#End Region

    ''' <summary>
    ''' Each decimal menu item passes a case index and a grouping flag to NumericSettings.
    ''' </summary>
    Private Sub MnuDecimal0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal0.Click
        NumericSettings(0, False)
    End Sub
    Private Sub MnuDecimal0Comma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal0Comma.Click
        NumericSettings(0, True)

    End Sub
    Private Sub MnuDecimal2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal2.Click
        NumericSettings(1, False)
    End Sub
    Private Sub MnuDecimal2Comma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal2Comma.Click
        NumericSettings(1, True)
    End Sub
    Private Sub MnuDecimal3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal3.Click
        NumericSettings(2, False)
    End Sub
    Private Sub MnuDecimal3Comma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal3Comma.Click
        NumericSettings(2, True)
    End Sub
    ''' <summary>
    ''' Each date menu item passes one fixed custom date pattern to DateSettings.
    ''' </summary>
    Private Sub MnuDate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDate1.Click
        DateSettings("dd' 'MMM' 'yyyy")
    End Sub
    Private Sub MnuDate2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDate2.Click
        DateSettings("dd'-'MM'-'yyyy")
    End Sub
    Private Sub MnuDate3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDate3.Click
        DateSettings("MM'-'dd'-'yyyy")
    End Sub
    Private Sub MnuDate4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDate4.Click
        DateSettings("dd'/'MM'/'yyyy")
    End Sub
    ''' <summary>
    ''' Applies the pattern to every column whose Tag is "D". The quoted separators print as literal
    ''' characters rather than the culture's date separator.
    ''' </summary>
    Private Sub DateSettings(ByVal DateFormat As String)
        For Each c As DataGridViewColumn In DataGridView1.Columns
            If c.Tag = "D" Then
                DataGridView1.Columns(c.Index).DefaultCellStyle.Format = DateFormat
            End If
        Next
    End Sub
    ''' <summary>
    ''' Applies a custom numeric format to columns tagged "N" or "c". A value of 0, 1 or 2 selects
    ''' zero, one or two decimal places, and any other value leaves the formats as they are.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)
        For Each c As DataGridViewColumn In DataGridView1.Columns
            If c.Tag = "N" Or c.Tag = "c" Then
                Select Case DecimalPlaces
                    Case 0
                        If Not ThouSep Then
                            DataGridView1.Columns(c.Index).DefaultCellStyle.Format = "#########"

                        Else
                            ' A comma between # placeholders turns on digit grouping with the
                            ' current culture's group sizes. The positions of the commas in the
                            ' pattern do not set the grouping.
                            DataGridView1.Columns(c.Index).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Case 1
                        If Not ThouSep Then
                            DataGridView1.Columns(c.Index).DefaultCellStyle.Format = "#########.#"

                        Else
                            DataGridView1.Columns(c.Index).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Case 2
                        If Not ThouSep Then
                            DataGridView1.Columns(c.Index).DefaultCellStyle.Format = "#########.##"
                        Else
                            DataGridView1.Columns(c.Index).DefaultCellStyle.Format = "##,##,##,###.##"
                        End If
                End Select
            End If
        Next
    End Sub

    Private Sub FrmAnaKeyFieldStratisficationResult_MenuComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MenuComplete
    End Sub

End Class
