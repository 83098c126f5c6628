' Builds SQL filters in Access syntax from the rows of result grids. DataGridView11_Details turns
' DataGridView11's first-column values (and, for details, second-column values) into an OR filter.
' It joins that filter with the stored condition, queries the table named by tabname, and rebinds
' the grid to the result. AddGroupByClauseForDrillDown reads one row of a grouped grid and leaves
' an AND-joined WHERE condition in the shared field gDGVcurrentValueGroupBy. QuotedText and
' NumericLiteral_31 turn cell values into literals with doubled single quotes.
Option Compare Text
Imports SolroTix.MyVerticalTabs
Imports Microsoft.Office.Interop
Imports System.Resources
Imports System.Windows.Forms.VisualStyles
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Data.OleDb
Imports AccessCommand
Imports System.Drawing.Printing

Imports System.Runtime.InteropServices.Marshal

Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Management
Imports System.Threading.Thread
Imports Microsoft.Office.Interop.Word
Imports System.Globalization.CultureInfo
Imports System.Data.Common
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Core
Imports WINCER_Tab
Imports SolroTix.ExtensionMethods
Imports Wincer_HtmlTextEditor
Imports System.Dynamic
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.Windows
Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The filter comes from the grid's own current rows, and the query result then replaces those
    ''' rows. CelValue and CelValue1 are not declared here, so they keep the last row's values after
    ''' the call.
    ''' </summary>
    Private Sub DataGridView11_Details()
        Dim StrWhere As String = Nothing
        ' An empty grid gives no filter, so the method returns before querying and the grid is
        ' left as it is.
        If DataGridView11.Rows.Count = 0 Then Exit Sub
        Try
            ' Option Compare Text makes these comparisons ignore case. Summary rows match on the
            ' first field only, Details rows on both columns, and any other type compares the
            ' first field as text.
            If DisplayType = "Summary" Then
                For i = 0 To DataGridView11.Rows.Count - 1
                    CelValue = DataGridView11.Rows(i).Cells(0).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        ' Both sides are formatted as dd/MM/yyyy text, so the time of day in the
                        ' stored value takes no part in the match.
                        StrWhere = StrWhere + "format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & QuotedText(CelValue) & "','dd/MM/yyyy') OR "
                    Else
                        ' Example: a Double cell 250.5 gives "[Amount]=250.5 OR ", while a string
                        ' cell "007" gives "[Amount]='007' OR ".
                        StrWhere = StrWhere + "[" + gReFirstFld + "]=" & NumericLiteral_31(CelValue) & " OR "
                    End If

                Next
                ' These four trims strip the trailing " OR " left by the loop. They stop at the
                ' last clause's closing quote, bracket or digit.
                StrWhere = StrWhere.TrimEnd(" ")
                StrWhere = StrWhere.TrimEnd("R")
                StrWhere = StrWhere.TrimEnd("O")
                StrWhere = StrWhere.TrimEnd(" ")
            ElseIf DisplayType = "Details" Then
                For i = 0 To DataGridView11.Rows.Count - 1
                    CelValue = DataGridView11.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView11.Rows(i).Cells(1).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        ' Each row's pair is bracketed so the OR between rows never splits it,
                        ' giving "(A and B) OR (C and D)".
                        StrWhere = StrWhere + "(format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & QuotedText(CelValue) & "','dd/MM/yyyy') and " & SecondFieldCondition(CelValue1) & ") OR "
                    Else
                        StrWhere = StrWhere + "([" + gReFirstFld + "]=" & NumericLiteral_31(CelValue) & " and " & SecondFieldCondition(CelValue1) & ") OR "
                    End If

                Next
                StrWhere = StrWhere.TrimEnd(" ")
                StrWhere = StrWhere.TrimEnd("R")
                StrWhere = StrWhere.TrimEnd("O")
                StrWhere = StrWhere.TrimEnd(" ")
            Else
                For i = 0 To DataGridView11.RowCount - 1
                    CelValue = DataGridView11.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView11.Rows(i).Cells(1).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        StrWhere = StrWhere + "format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & QuotedText(CelValue) & "','dd/MM/yyyy') OR "
                    Else
                        ' Here non-date values are always compared as quoted text, and
                        ' Convert.ToString turns Nothing into an empty string.
                        StrWhere = StrWhere + "[" + gReFirstFld + "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "' OR "
                    End If
                Next
                StrWhere = StrWhere.TrimEnd(" ")
                StrWhere = StrWhere.TrimEnd("R")
                StrWhere = StrWhere.TrimEnd("O")
                StrWhere = StrWhere.TrimEnd(" ")
            End If
        Catch ex As Exception

        End Try
        Try
            Dim fldStr As String = Nothing
            For i = 0 To gRESelFld_ToDis.Count - 1
                ' Example: display fields Name and Amount give "[Name],[Amount]," before the
                ' trailing comma is trimmed.
                fldStr = fldStr & "[" & gRESelFld_ToDis(i).ToString() & "],"
            Next
            ' If there are no display fields, fldStr is Nothing here and the exception skips the
            ' query, leaving the grid as it was; the Catch reports it.
            fldStr = fldStr.TrimEnd(",")
            ' All three branches build the same statement; the display type changes only StrWhere.
            If DisplayType = "Summary" Then
                ' The stored condition starts with WHERE, so replacing it with " and " appends it
                ' to the row filter, which is bracketed so that it applies to every row's term.
                QryStr = "Select " + fldStr + " from [" & tabname & "] " & "WHERE (" & StrWhere & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
            ElseIf DisplayType = "Details" Then
                QryStr = "Select " + fldStr + " from [" & tabname & "] " & "WHERE (" & StrWhere & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
            Else
                QryStr = "Select " + fldStr + " from [" & tabname & "] " & "WHERE (" & StrWhere & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
            End If
            cDs = FillDataset(QryStr, CommandType.Text, Nothing)
            Me.ResumeLayout()
            DataGridView11.DoubleBuffered(True)
            ' The first table of the filled dataset becomes the data source and replaces the
            ' grid's rows.
            DataGridView11.DataSource = cDs.Tables(0)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The condition fixes each typed group-by column to its value in row selRowNum of the given
    ''' grid.
    ''' </summary>
    Private Sub AddGroupByClauseForDrillDown(Grp_DataGridView1 As DataGridView, selRowNum As Integer)
        Dim strCon As String = Nothing
        ' Cleared first, so with no group-by list the field ends as Nothing rather than holding an
        ' earlier condition.
        gDGVcurrentValueGroupBy = Nothing
        Dim CelValue As Object = Nothing
        Try
            ' The Try absorbs the exception TrimEnd raises when gReGroupBy is Nothing.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch
        End Try

        ' Under Option Compare Text, <> Nothing treats Nothing and "" alike, so the block runs
        ' only when the list has text.
        If gReGroupBy <> Nothing Then
            gDGVcurrentValueGroupBy = "WHERE "
            Dim selcols As String() = Nothing
            ' Example: "[Region],[Year]" gives selcols {Region, Year} for finding grid cells and
            ' groupcols {[Region], [Year]} for the SQL.
            Dim str As String = gReGroupBy.ToString().Replace("[", "")
            str = str.Replace("]", "")
            selcols = str.Split(",")
            Dim groupcols As String() = gReGroupBy.Split(",")
            For i = 0 To groupcols.Count - 1
                strCon = Nothing
                Try
                    ' A failed lookup is swallowed and leaves CelValue as the previous column's
                    ' value, or Nothing for the first column.
                    CelValue = Grp_DataGridView1.Rows(selRowNum).Cells(selcols.GetValue(i).ToString()).Value
                Catch ex As Exception

                End Try

                ' LCase on both sides makes the text match ignore case.
                If IsCharacterField(groupcols.GetValue(i).ToString()) Then
                    ' With Svr_sCAAT_Active True, text columns get no clause, and date columns get
                    ' one only for NULL.
                    If Svr_sCAAT_Active = False Then
                        If IsDBNull(CelValue) Then
                            strCon = strCon & "LCase(" & groupcols.GetValue(i).ToString() & ") IS NULL"
                        Else
                            strCon = strCon & "LCase(" & groupcols.GetValue(i).ToString() & ") " & "='" & Replace(LCase(CelValue), "'", "''") & "',"
                        End If
                    End If
                ElseIf isDateField(groupcols.GetValue(i).ToString()) Then
                    If IsDBNull(CelValue) Then
                        strCon = strCon & LCase(groupcols.GetValue(i).ToString()) & " IS NULL"
                    Else
                        If Svr_sCAAT_Active = False Then
                            ' Only day, month and year survive the dd MMM yyyy formatting that
                            ' CDATE parses back.
                            strCon = strCon & groupcols.GetValue(i).ToString() & " = " & "CDATE(" & "'" & Replace(Format(CelValue, "dd MMM yyyy"), "'", "''") & "'),"
                        End If
                    End If
                ElseIf isNumericField(groupcols.GetValue(i).ToString()) Then
                    If IsDBNull(CelValue) Then
                        strCon = strCon & groupcols.GetValue(i).ToString() & " IS NULL"
                    Else
                        strCon = strCon & groupcols.GetValue(i).ToString() & "=" & NumericLiteral_31(CelValue) & ","
                    End If
                End If

                Try
                    ' If no branch set strCon, TrimEnd on Nothing throws and the Catch leaves that
                    ' column out. Example: "[Year]=2020," becomes "[Year]=2020 and ".
                    strCon = strCon.TrimEnd(",")
                    strCon = strCon & " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & strCon
                Catch
                End Try

            Next
            ' These trims drop the final " and ": spaces first, then d, n, a. Clauses end in a
            ' quote, bracket, digit or NULL, so trimming stops there and leaves one trailing
            ' space. If every column was skipped, the result is just "WHERE".
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
        End If

    End Sub

    Private Shared Function QuotedText(value As Object) As String
        ' Example: O'Brien becomes O''Brien, and "" & value turns Nothing into an empty string.
        Return Replace("" & value, "'", "''")
    End Function

    ''' <summary>
    ''' A string is quoted, also one that looks like a number (a code such as "007"): "abc" gives
    ''' 'abc'. Non-strings are emitted as their text form in the invariant culture.
    ''' </summary>
    Private Shared Function NumericLiteral_31(value As Object) As String
        If TypeOf value Is String Then
            Dim text As String = DirectCast(value, String)
            Return "'" & text.Replace("'", "''") & "'"
        End If
        ' The invariant culture keeps the point as decimal separator: 1234.5 gives "1234.5" even
        ' where the user's culture writes "1234,5".
        Return Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
