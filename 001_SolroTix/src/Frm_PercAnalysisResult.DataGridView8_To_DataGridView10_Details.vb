' Turns the rows of three result grids into detail queries. Each routine reads the values in its
' grid's first one or two columns and joins them into an OR filter on gReFirstFld, and also on
' gReSecFld in Details mode. It then selects the gRESelFld_ToDis columns from tabname under that
' filter plus gReActualcond. The result table replaces the grid's own data source, so the grid's
' rows are both the input to the query and what its output overwrites. QuoteText and ValueLiteral
' turn cell values into query literals, and all three routines write the same form-level CelValue,
' CelValue1, QryStr and cDs. Option Compare Text makes the DisplayType tests case-insensitive, so
' "summary" takes the Summary branch.
Option Compare Text

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wraps the value in single quotes and doubles any quote inside, so it's becomes 'it''s' and
    ''' an embedded quote cannot end the literal early. Nothing and DBNull both convert to an empty
    ''' string here, which gives ''.
    ''' </summary>
    Private Shared Function QuoteText(value As Object) As String
        Return "'" & Convert.ToString(value).Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Writes a value as a literal for the query text. Booleans become True or False. A number
    ''' cell is written in invariant form, so 1.5 shown as "1,5" in a comma-decimal culture becomes
    ''' 1.5. Text is quoted, also text that looks like a number (a code such as "007").
    ''' </summary>
    Private Shared Function ValueLiteral(value As Object) As String
        ' A missing cell is written as quoted empty text, not as a NULL test, so the filter
        ' compares the field with ''.
        If value Is Nothing OrElse IsDBNull(value) Then Return QuoteText(value)
        If TypeOf value Is Boolean Then Return If(CBool(value), "True", "False")
        Dim number As Decimal
        ' Strings skip the parse so their text is kept exactly as typed. Other types, such as
        ' Integer or Double, are formatted in the current culture and read back as Decimal, so
        ' Integer 42 gives 42. A value that does not parse, for example a Double too large for
        ' Decimal, falls through to QuoteText.
        If Not TypeOf value Is String AndAlso Decimal.TryParse(Convert.ToString(value), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, number) Then
            Return number.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return QuoteText(value)
    End Function
#Region "DataGridView8 Details"
    ''' <summary>
    ''' Rebuilds DataGridView8 from the detail rows that match the keys it currently shows. An empty
    ''' grid returns at once, so Condstr is never left as Nothing when the query is built below.
    ''' </summary>
    Private Sub DataGridView8_Details()
        Dim Condstr As String = Nothing
        If DataGridView8.Rows.Count = 0 Then Exit Sub

        ' Errors while reading cells or building the filter are swallowed here. The second Try
        ' still runs with whatever Condstr holds at that point.
        Try
            ' Summary mode filters on column 0 alone. Details mode pairs column 0 with gReFirstFld
            ' and column 1 with gReSecFld. Any other mode quotes every value as text.
            If DisplayType = "Summary" Then
                For rowindex = 0 To DataGridView8.Rows.Count - 1
                    CelValue = DataGridView8.Rows(rowindex).Cells(0).Value

                    If gCFDate.Contains(gReFirstFld) Then
                        ' When gReFirstFld is in gCFDate, both the field and the cell are
                        ' formatted as dd/MM/yyyy, so rows match on the day and any time part is
                        ' ignored. The cell is always quoted in this case.
                        Condstr = Condstr & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format(" & QuoteText(CelValue) & ",'dd/MM/yyyy') OR "
                    Else
                        ' Each grid row adds one equality term, so duplicate values in the grid
                        ' only add duplicate terms, which the OR makes harmless.
                        Condstr = Condstr & "[" & gReFirstFld & "]=" & ValueLiteral(CelValue) & " OR "
                    End If
                Next
                ' The order matters. Trimming space, then R, then O, then space again strips the
                ' trailing " OR ", so "[A]=1 OR [A]=2 OR " becomes "[A]=1 OR [A]=2".
                Condstr = Condstr.TrimEnd(" ")
                Condstr = Condstr.TrimEnd("R")
                Condstr = Condstr.TrimEnd("O")
                Condstr = Condstr.TrimEnd(" ")
            ElseIf DisplayType = "Details" Then
                For rowindex = 0 To DataGridView8.Rows.Count - 1
                    CelValue = DataGridView8.Rows(rowindex).Cells(0).Value
                    CelValue1 = DataGridView8.Rows(rowindex).Cells(1).Value

                    If gCFDate.Contains(gReFirstFld) Then
                        ' Each row becomes one bracketed AND pair, so values 7 and "B" give
                        ' "([F1]=7 and [F2]='B') OR ". A record must then match both columns of
                        ' the same grid row, not one column from each of two rows.
                        Condstr = Condstr & "(format([" & gReFirstFld & "],'dd/MM/yyyy')=format(" & QuoteText(CelValue) & ",'dd/MM/yyyy') and [" & gReSecFld & "]=" & ValueLiteral(CelValue1) & ") OR "
                    Else
                        Condstr = Condstr & "([" & gReFirstFld & "]=" & ValueLiteral(CelValue) & " and [" & gReSecFld & "]=" & ValueLiteral(CelValue1) & ") OR "
                    End If
                Next
                ' Same trim sequence as the Summary branch, here removing the trailing " OR "
                ' after the last closing parenthesis.
                Condstr = Condstr.TrimEnd(" ")
                Condstr = Condstr.TrimEnd("R")
                Condstr = Condstr.TrimEnd("O")
                Condstr = Condstr.TrimEnd(" ")
            Else
                For rowindex = 0 To DataGridView8.RowCount - 1
                    CelValue = DataGridView8.Rows(rowindex).Cells(0).Value
                    CelValue1 = DataGridView8.Rows(rowindex).Cells(1).Value

                    If gCFDate.Contains(gReFirstFld) Then
                        Condstr = Condstr & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format(" & QuoteText(CelValue) & ",'dd/MM/yyyy') OR "
                    Else
                        ' In this branch every value goes through QuoteText, so a number cell 12
                        ' is written as '12' rather than 12.
                        Condstr = Condstr & "[" & gReFirstFld & "]=" & QuoteText(CelValue) & " OR "
                    End If
                Next
                Condstr = Condstr.TrimEnd(" ")
                Condstr = Condstr.TrimEnd("R")
                Condstr = Condstr.TrimEnd("O")
                Condstr = Condstr.TrimEnd(" ")
            End If
        Catch ex As Exception

        End Try

        ' Builds the column list by bracketing each gRESelFld_ToDis entry. Entries A and B C give
        ' "[A],[B C]," and then "[A],[B C]" once the trailing comma is trimmed.
        Try
            Dim selFlds As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                selFlds = selFlds & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            selFlds = selFlds.TrimEnd(",")

            ' All three branches build the same text, so DisplayType affects only how Condstr was
            ' built. Replace starts at the first character and replaces at most one occurrence. A
            ' later WHERE inside gReActualcond stays as is, and a condition without WHERE is
            ' appended unchanged right after the closing parenthesis.
            If DisplayType = "Summary" Then
                ' The leading WHERE of the current condition is replaced with " and ", so that
                ' condition joins the bracketed grid filter in one WHERE clause and applies to every
                ' grid value. For example, "WHERE [X]>5" becomes " and  [X]>5".
                QryStr = "Select " & selFlds & " from [" & tabname & "] WHERE (" & Condstr & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            ElseIf DisplayType = "Details" Then
                QryStr = "Select " & selFlds & " from [" & tabname & "] WHERE (" & Condstr & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            Else
                QryStr = "Select " & selFlds & " from [" & tabname & "] WHERE (" & Condstr & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            End If
            ' cDs is replaced on every call. If the query or binding throws, the Catch reports
            ' the error and the grid keeps its previous rows.
            cDs = FillDataset(QryStr, CommandType.Text, Nothing)
            Me.ResumeLayout()

            ExtensionMethods.ExtensionMethods.DoubleBuffered(DataGridView8, True)
            ' The grid is bound to the first table of the result, which replaces the rows that
            ' supplied the filter values. The next call therefore reads its keys from these new
            ' rows.
            DataGridView8.DataSource = cDs.Tables(0)
        Catch ex As Exception
            ' Query and binding errors reach the user only as the exception message; nothing is
            ' rethrown.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region

#Region "DataGridView9 Details"
    ''' <summary>
    ''' Same steps as DataGridView8_Details, applied to DataGridView9: its rows supply the keys and
    ''' its data source receives the result.
    ''' </summary>
    Private Sub DataGridView9_Details()
        Dim Condstr As String = Nothing
        If DataGridView9.Rows.Count = 0 Then Exit Sub

        Try
            If DisplayType = "Summary" Then
                For rowindex = 0 To DataGridView9.Rows.Count - 1
                    CelValue = DataGridView9.Rows(rowindex).Cells(0).Value

                    If gCFDate.Contains(gReFirstFld) Then
                        Condstr = Condstr & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format(" & QuoteText(CelValue) & ",'dd/MM/yyyy') OR "
                    Else
                        Condstr = Condstr & "[" & gReFirstFld & "]=" & ValueLiteral(CelValue) & " OR "
                    End If
                Next
                Condstr = Condstr.TrimEnd(" ")
                Condstr = Condstr.TrimEnd("R")
                Condstr = Condstr.TrimEnd("O")
                Condstr = Condstr.TrimEnd(" ")
            ElseIf DisplayType = "Details" Then
                For rowindex = 0 To DataGridView9.Rows.Count - 1
                    CelValue = DataGridView9.Rows(rowindex).Cells(0).Value
                    CelValue1 = DataGridView9.Rows(rowindex).Cells(1).Value

                    If gCFDate.Contains(gReFirstFld) Then
                        ' Only the first field gets date formatting in Details mode; the gReSecFld
                        ' value still goes through ValueLiteral.
                        Condstr = Condstr & "(format([" & gReFirstFld & "],'dd/MM/yyyy')=format(" & QuoteText(CelValue) & ",'dd/MM/yyyy') and [" & gReSecFld & "]=" & ValueLiteral(CelValue1) & ") OR "
                    Else
                        Condstr = Condstr & "([" & gReFirstFld & "]=" & ValueLiteral(CelValue) & " and [" & gReSecFld & "]=" & ValueLiteral(CelValue1) & ") OR "
                    End If
                Next
                Condstr = Condstr.TrimEnd(" ")
                Condstr = Condstr.TrimEnd("R")
                Condstr = Condstr.TrimEnd("O")
                Condstr = Condstr.TrimEnd(" ")
            Else
                For rowindex = 0 To DataGridView9.RowCount - 1
                    CelValue = DataGridView9.Rows(rowindex).Cells(0).Value
                    CelValue1 = DataGridView9.Rows(rowindex).Cells(1).Value

                    If gCFDate.Contains(gReFirstFld) Then
                        Condstr = Condstr & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format(" & QuoteText(CelValue) & ",'dd/MM/yyyy') OR "
                    Else
                        Condstr = Condstr & "[" & gReFirstFld & "]=" & QuoteText(CelValue) & " OR "
                    End If
                Next
                Condstr = Condstr.TrimEnd(" ")
                Condstr = Condstr.TrimEnd("R")
                Condstr = Condstr.TrimEnd("O")
                Condstr = Condstr.TrimEnd(" ")
            End If
        Catch ex As Exception

        End Try

        Try
            Dim selFlds As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                selFlds = selFlds & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            selFlds = selFlds.TrimEnd(",")

            If DisplayType = "Summary" Then
                QryStr = "Select " & selFlds & " from [" & tabname & "] WHERE (" & Condstr & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            ElseIf DisplayType = "Details" Then
                QryStr = "Select " & selFlds & " from [" & tabname & "] WHERE (" & Condstr & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            Else
                QryStr = "Select " & selFlds & " from [" & tabname & "] WHERE (" & Condstr & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            End If
            ' cDs is shared with the other two routines, so after this call it holds
            ' DataGridView9's result until another routine replaces it.
            cDs = FillDataset(QryStr, CommandType.Text, Nothing)
            Me.ResumeLayout()

            ExtensionMethods.ExtensionMethods.DoubleBuffered(DataGridView9, True)
            DataGridView9.DataSource = cDs.Tables(0)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region

#Region "DataGridView10 Details"
    ''' <summary>
    ''' Same steps as the other two routines, applied to DataGridView10 as both the source of the
    ''' keys and the target of the result.
    ''' </summary>
    Private Sub DataGridView10_Details()
        Dim Condstr As String = Nothing
        If DataGridView10.Rows.Count = 0 Then Exit Sub

        Try
            If DisplayType = "Summary" Then
                For rowindex = 0 To DataGridView10.Rows.Count - 1
                    CelValue = DataGridView10.Rows(rowindex).Cells(0).Value

                    If gCFDate.Contains(gReFirstFld) Then
                        Condstr = Condstr & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format(" & QuoteText(CelValue) & ",'dd/MM/yyyy') OR "
                    Else
                        Condstr = Condstr & "[" & gReFirstFld & "]=" & ValueLiteral(CelValue) & " OR "
                    End If
                Next
                Condstr = Condstr.TrimEnd(" ")
                Condstr = Condstr.TrimEnd("R")
                Condstr = Condstr.TrimEnd("O")
                Condstr = Condstr.TrimEnd(" ")
            ElseIf DisplayType = "Details" Then
                For rowindex = 0 To DataGridView10.Rows.Count - 1
                    CelValue = DataGridView10.Rows(rowindex).Cells(0).Value
                    CelValue1 = DataGridView10.Rows(rowindex).Cells(1).Value

                    If gCFDate.Contains(gReFirstFld) Then
                        Condstr = Condstr & "(format([" & gReFirstFld & "],'dd/MM/yyyy')=format(" & QuoteText(CelValue) & ",'dd/MM/yyyy') and [" & gReSecFld & "]=" & ValueLiteral(CelValue1) & ") OR "
                    Else
                        Condstr = Condstr & "([" & gReFirstFld & "]=" & ValueLiteral(CelValue) & " and [" & gReSecFld & "]=" & ValueLiteral(CelValue1) & ") OR "
                    End If
                Next
                Condstr = Condstr.TrimEnd(" ")
                Condstr = Condstr.TrimEnd("R")
                Condstr = Condstr.TrimEnd("O")
                Condstr = Condstr.TrimEnd(" ")
            Else
                For rowindex = 0 To DataGridView10.RowCount - 1
                    CelValue = DataGridView10.Rows(rowindex).Cells(0).Value
                    CelValue1 = DataGridView10.Rows(rowindex).Cells(1).Value

                    If gCFDate.Contains(gReFirstFld) Then
                        Condstr = Condstr & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format(" & QuoteText(CelValue) & ",'dd/MM/yyyy') OR "
                    Else
                        ' As in the other grids, this fallback quotes the key even when the cell
                        ' holds a number.
                        Condstr = Condstr & "[" & gReFirstFld & "]=" & QuoteText(CelValue) & " OR "
                    End If
                Next
                Condstr = Condstr.TrimEnd(" ")
                Condstr = Condstr.TrimEnd("R")
                Condstr = Condstr.TrimEnd("O")
                Condstr = Condstr.TrimEnd(" ")
            End If
        Catch ex As Exception

        End Try

        Try
            Dim selFlds As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                selFlds = selFlds & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            selFlds = selFlds.TrimEnd(",")

            If DisplayType = "Summary" Then
                QryStr = "Select " & selFlds & " from [" & tabname & "] WHERE (" & Condstr & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            ElseIf DisplayType = "Details" Then
                QryStr = "Select " & selFlds & " from [" & tabname & "] WHERE (" & Condstr & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            Else
                QryStr = "Select " & selFlds & " from [" & tabname & "] WHERE (" & Condstr & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            End If
            cDs = FillDataset(QryStr, CommandType.Text, Nothing)
            Me.ResumeLayout()

            ExtensionMethods.ExtensionMethods.DoubleBuffered(DataGridView10, True)
            ' After binding, the grid shows only the gRESelFld_ToDis columns in their listed
            ' order. On a later call, columns 0 and 1 are therefore the first two selected fields.
            DataGridView10.DataSource = cDs.Tables(0)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region

End Class
