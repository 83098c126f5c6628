' Rebuilds three result grids so that each one shows the full records behind the rows it currently
' holds. Each method reads the key value from cell 0 of every row in its own grid, and in Details
' mode a second key from cell 1, and joins them into an OR filter. It then selects the chosen
' display columns from the table named by tabname, using that filter plus the saved extra
' condition, and binds the first result table back to that same grid. The three methods follow the
' same steps and share form-level state: DisplayType picks the filter shape, gReFirstFld,
' gReSecFld and gCFDate describe the key columns, and CelValue, CelValue1, QryStr and cDs are
' overwritten on every call. Option Compare Text makes the DisplayType tests case-insensitive, so
' "summary" takes the same branch as "Summary".
Option Compare Text
Imports System.Data.SqlClient
Imports WINCER_PF
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports eCAAT
Imports SolroTix.ExtensionMethods
Imports SolroTix.MyDataGridView
Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "DataGridView2 - Grid Values"

    ''' <summary>
    ''' Uses the grid's current rows as the filter and then replaces them with the query result, so
    ''' a second call reads cell 0 of whatever the first call bound rather than the original keys.
    ''' </summary>
    Private Sub DataGridView2_Details()

        Dim MFldCond_VAL As String = Nothing
        ' With no rows there is no key to filter on, so no query runs and the grid keeps its
        ' current data.
        If DataGridView2.Rows.Count = 0 Then Exit Sub

        Try

            ' DisplayType chooses how each row becomes a condition; every branch ends with the
            ' same four trims, and the text is later placed inside the WHERE ( ) of the query.
            If DisplayType = "Summary" Then
                ' Summary filters on the first key column only. Values go through SqlLiteral_28, so
                ' numbers stay unquoted.
                For i = 0 To DataGridView2.Rows.Count - 1

                    CelValue = DataGridView2.Rows(i).Cells(0).Value

                    ' A date key column is matched on day/month/year text, with both sides passed
                    ' through format with 'dd/MM/yyyy'. The cell value is therefore escaped and
                    ' placed inside quotes by hand rather than passed through SqlLiteral_28.
                    If gCFDate.Contains(gReFirstFld) Then
                        MFldCond_VAL &= "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlEscape(CelValue) & "','dd/MM/yyyy') OR "
                    Else
                        MFldCond_VAL = MFldCond_VAL & "[" & gReFirstFld & "]=" & SqlLiteral_28(CelValue) & " OR "
                    End If
                Next

                ' TrimEnd strips a whole run of one character, so these four calls in this order
                ' remove exactly the trailing " OR " the loop leaves: the space, the R, the O,
                ' then the space before it.
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("R")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("O")
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
            ElseIf DisplayType = "Details" Then
                ' Details pairs both key columns per row. Rows (N, 5) and (S, 7) with keys Region
                ' and Qty give ([Region]='N' and [Qty]=5) OR ([Region]='S' and [Qty]=7) once the
                ' trailing OR is trimmed.
                For i = 0 To DataGridView2.Rows.Count - 1

                    CelValue = DataGridView2.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView2.Rows(i).Cells(1).Value

                    If gCFDate.Contains(gReFirstFld) Then
                        ' Only the first key gets the date formatting; the second key always goes
                        ' through SqlLiteral_28.
                        MFldCond_VAL &= "(format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlEscape(CelValue) & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & SqlLiteral_28(CelValue1) & ") OR "
                    Else
                        MFldCond_VAL = MFldCond_VAL & "([" & gReFirstFld & "]=" & SqlLiteral_28(CelValue) & " and [" & gReSecFld & "]=" & SqlLiteral_28(CelValue1) & ") OR "
                    End If

                Next
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("R")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("O")
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
            Else
                ' Any other DisplayType filters on cell 0 alone and always quotes it, so a numeric
                ' 5 is written as '5' rather than 5.
                For i = 0 To DataGridView2.RowCount - 1
                    CelValue = DataGridView2.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView2.Rows(i).Cells(1).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        MFldCond_VAL &= "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlEscape(CelValue) & "','dd/MM/yyyy') OR "
                    Else
                        MFldCond_VAL = MFldCond_VAL & "[" & gReFirstFld & "]='" & SqlEscape(CelValue) & "' OR "
                    End If
                Next
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("R")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("O")
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
            End If
        Catch ex As Exception

        End Try

        ' This block runs even when building the condition threw, because the Catch above is
        ' empty; the query then carries whatever text was appended before the failure.
        Try

            Dim Flds As String = Nothing

            ' Columns come from gRESelFld_ToDis in list order, each in brackets, so Name and Qty
            ' give [Name],[Qty] after the trim below.
            For fld = 0 To gRESelFld_ToDis.Count - 1
                Flds = Flds & "[" & gRESelFld_ToDis(fld).ToString() & "],"
            Next
            ' This drops the comma after the last column. With no selected columns Flds stays
            ' Nothing, TrimEnd throws, the Catch reports it and the grid keeps its earlier data.
            Flds = Flds.TrimEnd(",")

            ' For Summary keys 5 and 7 on Qty, columns Name and Qty, table T and a saved condition
            ' WHERE x=1, the text becomes Select [Name],[Qty] from [T] WHERE ([Qty]=5 OR [Qty]=7)
            ' and x=1 followed by a space.
            If DisplayType = "Summary" Then
                ' Replace changes the first WHERE in the stored extra condition, in any case, to " and
                ' ". A condition saved as "WHERE x=1" therefore joins the bracketed key list as
                ' " and x=1", so it applies to every key. All three branches build the same text.
                QryStr = "Select " & Flds & " from [" & tabname & "] WHERE (" & MFldCond_VAL & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            ElseIf DisplayType = "Details" Then
                QryStr = "Select " & Flds & " from [" & tabname & "] WHERE (" & MFldCond_VAL & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            Else
                QryStr = "Select " & Flds & " from [" & tabname & "] WHERE (" & MFldCond_VAL & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            End If

            ' If the query fails, the Catch below reports the error and the grid's previous
            ' DataSource stays in place.
            cDs = FillDataset(QryStr, CommandType.Text, Nothing)
            Me.ResumeLayout()
            DataGridView2.DoubleBuffered(True)
            ' Binding the first table of the result replaces the key rows this method read, so the
            ' grid now lists the matching records themselves.
            DataGridView2.DataSource = cDs.Tables(0)

        Catch ex As Exception
            ' Errors from the column list, the query or the binding surface only as a message box;
            ' nothing is rethrown to the caller.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub

#End Region

#Region "DataGridView3 - Grid Values"

    ''' <summary>
    ''' Same steps as DataGridView2_Details, with DataGridView3 both supplying the keys and
    ''' receiving the result.
    ''' </summary>
    Private Sub DataGridView3_Details()
        Dim MFldCond_VAL As String = Nothing
        If DataGridView3.Rows.Count = 0 Then Exit Sub

        Try
            If DisplayType = "Summary" Then
                For i = 0 To DataGridView3.Rows.Count - 1
                    CelValue = DataGridView3.Rows(i).Cells(0).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        MFldCond_VAL &= "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlEscape(CelValue) & "','dd/MM/yyyy') OR "
                    Else
                        MFldCond_VAL = MFldCond_VAL & "[" & gReFirstFld & "]=" & SqlLiteral_28(CelValue) & " OR "
                    End If
                Next
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("R")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("O")
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
            ElseIf DisplayType = "Details" Then
                For i = 0 To DataGridView3.Rows.Count - 1
                    CelValue = DataGridView3.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView3.Rows(i).Cells(1).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        MFldCond_VAL &= "(format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlEscape(CelValue) & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & SqlLiteral_28(CelValue1) & ") OR "
                    Else
                        MFldCond_VAL = MFldCond_VAL & "([" & gReFirstFld & "]=" & SqlLiteral_28(CelValue) & " and [" & gReSecFld & "]=" & SqlLiteral_28(CelValue1) & ") OR "
                    End If
                Next
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("R")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("O")
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
            Else
                For i = 0 To DataGridView3.RowCount - 1
                    CelValue = DataGridView3.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView3.Rows(i).Cells(1).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        MFldCond_VAL &= "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlEscape(CelValue) & "','dd/MM/yyyy') OR "
                    Else
                        MFldCond_VAL = MFldCond_VAL & "[" & gReFirstFld & "]='" & SqlEscape(CelValue) & "' OR "
                    End If
                Next
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("R")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("O")
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
            End If
        Catch ex As Exception

        End Try

        ' The column list, query shape and error handling here are the same as in the other two
        ' methods, so a change to the query text needs to be made in all three.
        Try
            Dim Flds As String = Nothing
            For fld = 0 To gRESelFld_ToDis.Count - 1
                Flds = Flds & "[" & gRESelFld_ToDis(fld).ToString() & "],"
            Next
            Flds = Flds.TrimEnd(",")
            If DisplayType = "Summary" Then
                QryStr = "Select " & Flds & " from [" & tabname & "] WHERE (" & MFldCond_VAL & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            ElseIf DisplayType = "Details" Then
                QryStr = "Select " & Flds & " from [" & tabname & "] WHERE (" & MFldCond_VAL & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            Else
                QryStr = "Select " & Flds & " from [" & tabname & "] WHERE (" & MFldCond_VAL & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            End If
            cDs = FillDataset(QryStr, CommandType.Text, Nothing)
            Me.ResumeLayout()
            DataGridView3.DoubleBuffered(True)
            DataGridView3.DataSource = cDs.Tables(0)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub

#End Region

#Region "DataGridView4 - Grid Values"

    ''' <summary>
    ''' Same steps again for DataGridView4; its rows supply the keys and receive the result.
    ''' </summary>
    Private Sub DataGridView4_Details()
        Dim MFldCond_VAL As String = Nothing
        If DataGridView4.Rows.Count = 0 Then Exit Sub

        Try
            If DisplayType = "Summary" Then
                For i = 0 To DataGridView4.Rows.Count - 1

                    CelValue = DataGridView4.Rows(i).Cells(0).Value

                    If gCFDate.Contains(gReFirstFld) Then
                        MFldCond_VAL &= "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlEscape(CelValue) & "','dd/MM/yyyy') OR "

                    Else

                        MFldCond_VAL = MFldCond_VAL & "[" & gReFirstFld & "]=" & SqlLiteral_28(CelValue) & " OR "
                    End If
                Next

                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("R")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("O")
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
            ElseIf DisplayType = "Details" Then
                For i = 0 To DataGridView4.Rows.Count - 1

                    CelValue = DataGridView4.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView4.Rows(i).Cells(1).Value

                    If gCFDate.Contains(gReFirstFld) Then
                        MFldCond_VAL &= "(format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlEscape(CelValue) & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & SqlLiteral_28(CelValue1) & ") OR "
                    Else
                        MFldCond_VAL = MFldCond_VAL & "([" & gReFirstFld & "]=" & SqlLiteral_28(CelValue) & " and [" & gReSecFld & "]=" & SqlLiteral_28(CelValue1) & ") OR "
                    End If

                Next
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("R")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("O")
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
            Else
                ' As in the other methods, this branch compares cell 0 as quoted text for both
                ' date and non-date columns.
                For i = 0 To DataGridView4.RowCount - 1
                    CelValue = DataGridView4.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView4.Rows(i).Cells(1).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        MFldCond_VAL &= "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlEscape(CelValue) & "','dd/MM/yyyy') OR "
                    Else
                        MFldCond_VAL = MFldCond_VAL & "[" & gReFirstFld & "]='" & SqlEscape(CelValue) & "' OR "
                    End If
                Next
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("R")
                MFldCond_VAL = MFldCond_VAL.TrimEnd("O")
                MFldCond_VAL = MFldCond_VAL.TrimEnd(" ")
            End If
        Catch ex As Exception

        End Try

        Try
            Dim Flds As String = Nothing

            For fld = 0 To gRESelFld_ToDis.Count - 1
                Flds = Flds & "[" & gRESelFld_ToDis(fld).ToString() & "],"
            Next
            Flds = Flds.TrimEnd(",")
            If DisplayType = "Summary" Then
                QryStr = "Select " & Flds & " from [" & tabname & "] WHERE (" & MFldCond_VAL & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            ElseIf DisplayType = "Details" Then
                QryStr = "Select " & Flds & " from [" & tabname & "] WHERE (" & MFldCond_VAL & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            Else
                QryStr = "Select " & Flds & " from [" & tabname & "] WHERE (" & MFldCond_VAL & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            End If
            cDs = FillDataset(QryStr, CommandType.Text, Nothing)
            Me.ResumeLayout()
            DataGridView4.DoubleBuffered(True)
            ' The grid is rebound only after FillDataset returns; if the fill throws, this line is
            ' skipped and the earlier rows stay visible.
            DataGridView4.DataSource = cDs.Tables(0)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Doubles every apostrophe so the text can sit inside a single-quoted SQL literal, for example
    ''' O'Neil becomes O''Neil. It adds no quotes itself, so callers wrap the result. Nothing and
    ''' DBNull both become an empty string through Convert.ToString.
    ''' </summary>
    Private Shared Function SqlEscape(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Turns a cell value into a SQL literal, keeping a number cell as it is and quoting anything
    ''' else, also text that looks like a number (a code such as "007").
    ''' </summary>
    Private Shared Function SqlLiteral_28(ByVal value As Object) As String
        ' Convert.ToString formats numbers in the current culture, so a Double 12.5 becomes 12,5
        ' under a comma-decimal culture, fails the invariant parse below and is sent quoted.
        Dim text As String = Convert.ToString(value)
        Dim number As Double
        ' A number cell whose text parses in the invariant culture goes in unquoted, so 12.5 and
        ' -3e2 stay as written. "1,000" and "12,5" fail the parse and are quoted.
        If Not TypeOf value Is String AndAlso Double.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, number) Then
            ' A typed number such as an Integer 7 comes back as its text, 7, with no quotes around
            ' it.
            Return text
        End If
        ' Strings, dates, Booleans and empty cells land here. O'Neil becomes 'O''Neil', and
        ' Nothing or DBNull becomes '' because its text is empty.
        Return "'" & text.Replace("'", "''") & "'"
    End Function

End Class
