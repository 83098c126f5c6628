' Shows the rows of Ds_Export in a filterable grid with an extra checkbox column, lets the user
' tick rows, and on extract calls DrilDown or DrilDown_for_sCAAT depending on Svr_sCAAT_Active.
' The load handler shapes the grid. The click handler toggles ticks in the last column. The
' extract handler turns the ticked rows into a list of row indices in SelArrRowVal.
' AddGroupByClauseForDrillDown builds a WHERE clause in gDGVcurrentValueGroupBy from the
' gReGroupBy field list and the grid row at selRowNum, with different SQL for each server mode.
' Under Option Compare Text, string comparisons here such as GFName = "Count" ignore case.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_ExportResult
    Inherits System.Windows.Forms.Form

    Dim CntValue As String
    Dim CellClick As Boolean
    ''' <summary>
    ''' Indices of the ticked rows, rebuilt on each extract click.
    ''' </summary>
    Dim SelArrRowVal As ArrayList
    ''' <summary>
    ''' Grid row whose values AddGroupByClauseForDrillDown reads; an out-of-range value makes every
    ''' cell lookup fail, so each field is compared with empty text.
    ''' </summary>
    Dim selRowNum As Integer
    Dim TotalRec As Integer
    Public ColumnIndex As Integer

    Friend WithEvents DataGridFilterExtender1 As GridViewExtensions.DataGridFilterExtender
    Friend WithEvents DataGridView2 As MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel

    Private Sub Frm_ExportResult_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            DataGridView2.DataSource = Ds_Export.DefaultView
            DataGridFilterExtender1.DataGridView = DataGridView2

            'Show week of year in sticky date field for MIS.
            If GFName = "MIS" And gReIncrVal = "WeekOfYear" Then
                ' Columns 1 and 2 are hidden by position, so this depends on the column order of
                ' Ds_Export.
                DataGridView2.Columns(1).Visible = False
                DataGridView2.Columns(2).Visible = False
            End If
            ResultDataGridViewSettings()

            'Add checkbox for selection of row
            Dim chkcolumn As New DataGridViewCheckBoxColumn()
            chkcolumn.FlatStyle = FlatStyle.Standard
            chkcolumn.ReadOnly = False
            ' Inserting at Count puts the checkbox last; the click and extract handlers find it as
            ' Columns.Count - 1, so adding a column after this one would point them at the wrong
            ' cells.
            DataGridView2.Columns.Insert(DataGridView2.Columns.Count, chkcolumn)
            DataGridView2.Columns(DataGridView2.Columns.Count - 1).ReadOnly = False


            For icnt As Integer = 0 To DataGridView2.Columns.Count - 1
                Try
                    ' Substring(0, 12) throws for names shorter than 12 characters, and the inner
                    ' Try swallows that so short names are skipped. For example, PercentageOfSales
                    ' gets the header %_Sales and a two-decimal format.
                    If DataGridView2.Columns(icnt).Name.Substring(0, 12) = "PercentageOf" Then
                        DataGridView2.Columns(icnt).HeaderText = DataGridView2.Columns(icnt).Name.Replace("PercentageOf", "%_")
                        DataGridView2.Columns(icnt).DefaultCellStyle.Format = "f2"
                    End If
                Catch ex1 As Exception
                End Try
            Next

        Catch ex As Exception

        End Try
        ' Runs outside the Try, so the panel is sized even if grid setup failed; it sums widths
        ' including the checkbox column and adds a 100-pixel margin.
        Dim width As Integer = 0
        For icnt As Integer = 0 To DataGridView2.Columns.Count - 1
            width = width + DataGridView2.Columns(icnt).Width
        Next
        TableLayoutPanel3.Width = width + 100

        DataGridFilterExtender1.FilterTextVisible = False
        ' Taken after binding, so it counts the rows of the default view at load time.
        TotalRec = DataGridView2.Rows.Count
        DateSettings("dd' 'MMM' 'yyyy")
        Me.BringToFront()
    End Sub

    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        ' Only clicks in the checkbox column flip the value; a cell with no value yet compares as
        ' False, so the first click sets it True.
        If DataGridView2.CurrentCell.ColumnIndex = DataGridView2.Columns.Count - 1 Then
            If DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(DataGridView2.CurrentCell.ColumnIndex).Value = True Then
                DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(DataGridView2.CurrentCell.ColumnIndex).Value = False
            Else
                DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(DataGridView2.CurrentCell.ColumnIndex).Value = True
            End If
        End If
        CellClick = True
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
    End Sub

    Private Sub Btn_Extract_Click(sender As Object, e As EventArgs) Handles Btn_Extract.Click
        SelArrRowVal = New ArrayList

        ' Row i is kept only when its last cell is True; rows never ticked hold no value and are
        ' left out.
        For i = 0 To DataGridView2.Rows.Count - 1
            If DataGridView2.Rows(i).Cells(DataGridView2.Columns.Count - 1).Value = True Then
                SelArrRowVal.Add(i)
            End If
        Next

        ' With nothing ticked the user is told and the form stays open; otherwise it closes after
        ' the drill-down.
        If SelArrRowVal.Count = 0 Then
            MessageBox.Show("No Records selected to Extract. Please select the records first.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            STartProgressBar()
            If Svr_sCAAT_Active Then
                DrilDown_for_sCAAT()
            ElseIf Svr_sCAAT_Active = False Then
                DrilDown()
            End If
            EndProgressBar()
            Try
                Me.Close()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub AddGroupByClauseForDrillDown()
        Dim selWhereClause As String = Nothing
        gDGVcurrentValueGroupBy = Nothing
        Try
            ' When gReGroupBy is Nothing, TrimEnd throws and the catch leaves it Nothing. The next
            ' test then skips the clause and gDGVcurrentValueGroupBy stays Nothing. Empty text
            ' also equals Nothing in VB, so an empty list is skipped too.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch ex As Exception

        End Try

        If Not gReGroupBy = Nothing Then
            gDGVcurrentValueGroupBy = "WHERE "
            Dim gReGroupByVal = gReGroupBy.ToString.Replace("[", "")
            gReGroupByVal = gReGroupByVal.Replace("]", "")

            ' arr drops the brackets so the names match grid column names, while ArrFieldName
            ' keeps them for the SQL text; both split on the same commas, so index i is the same
            ' field in each.
            Dim arr() As String = gReGroupByVal.Split(",")
            Dim ArrFieldName() As String = gReGroupBy.Split(",")
            For i = 0 To ArrFieldName.Count - 1
                selWhereClause = Nothing
                Dim CntValue As Object = ""
                Try
                    ' A failed lookup leaves CntValue as empty text instead of aborting the loop;
                    ' DBNull is kept as is so the branches below can write IS NULL.
                    Dim CellValue As Object = DataGridView2.Rows(selRowNum).Cells(arr.GetValue(i).ToString).Value
                    If IsDBNull(CellValue) Then CntValue = CellValue Else CntValue = If(CStr(CellValue), "")
                Catch ex As Exception
                End Try

                ' Text fields are lower-cased on both sides so the match ignores case: Lower on
                ' the server path, LCase on the local one, and inner quotes are doubled.
                If GlobalVariable1.IsCharacterField(ArrFieldName.GetValue(i).ToString) Then
                    If Svr_sCAAT_Active Then
                        If IsDBNull(CntValue) Then
                            selWhereClause = selWhereClause & "Lower(" & ArrFieldName.GetValue(i).ToString & ") IS NULL"
                        Else
                            selWhereClause = selWhereClause & "Lower(" & ArrFieldName.GetValue(i).ToString & ") ='" & Replace(LCase(CntValue), "'", "''") & "',"
                        End If
                    ElseIf Svr_sCAAT_Active = False Then

                        If GFName = "Count" Then
                            If IsDBNull(CntValue) Then
                                selWhereClause = selWhereClause & "LCase(" & ArrFieldName.GetValue(i).ToString & ") IS NULL"
                            Else
                                ' In VB an empty string equals Nothing, so under Count an empty
                                ' cell also becomes IS NULL instead of =''.
                                If CntValue = Nothing Then
                                    selWhereClause = selWhereClause & "LCase(" & ArrFieldName.GetValue(i).ToString & ") IS NULL"
                                Else
                                    selWhereClause = selWhereClause & "LCase(" & ArrFieldName.GetValue(i).ToString & ") ='" & Replace(LCase(CntValue), "'", "''") & "',"
                                End If
                            End If
                        Else
                            If IsDBNull(CntValue) Then
                                selWhereClause = selWhereClause & "LCase(" & ArrFieldName.GetValue(i).ToString & ") IS NULL"
                            Else
                                selWhereClause = selWhereClause & "LCase(" & ArrFieldName.GetValue(i).ToString & ") ='" & Replace(LCase(CntValue), "'", "''") & "',"
                            End If
                        End If
                    End If
                ElseIf GlobalVariable1.isDateField(ArrFieldName.GetValue(i).ToString) Then
                    If (IsDBNull(CntValue)) Then
                        selWhereClause = selWhereClause & LCase(ArrFieldName.GetValue(i).ToString) & " IS NULL"
                    Else
                        If Svr_sCAAT_Active Then
                            ' The server path writes dates as day, abbreviated month name and
                            ' four-digit year in the invariant culture; the local path wraps the
                            ' cell text in CDATE instead.
                            Dim dateval As Date = CDate(CntValue)
                            selWhereClause = selWhereClause & ArrFieldName.GetValue(i).ToString & " = '" & dateval.ToString("dd MMM yyyy", System.Globalization.CultureInfo.InvariantCulture) & "',"
                        ElseIf Svr_sCAAT_Active = False Then
                            selWhereClause = selWhereClause & ArrFieldName.GetValue(i).ToString & " = CDATE('" & Replace(CStr(CntValue), "'", "''") & "'),"
                        End If
                    End If
                ElseIf GlobalVariable1.isNumericField(ArrFieldName.GetValue(i).ToString) Then
                    If GFName = "Count" Then
                        If IsDBNull(CntValue) Then
                            selWhereClause = selWhereClause & ArrFieldName.GetValue(i).ToString & " IS NULL"
                        Else
                            If CntValue = Nothing Then
                                selWhereClause = selWhereClause & ArrFieldName.GetValue(i).ToString & " IS NULL"
                            Else
                                ' Under Count an empty numeric cell gives IS NULL here, while the
                                ' other branches send empty text through ToSqlLiteral as ''.
                                selWhereClause = selWhereClause & ArrFieldName.GetValue(i).ToString & "=" & ToSqlLiteral(CntValue) & ","
                            End If
                        End If
                    Else
                        If IsDBNull(CntValue) Then
                            selWhereClause = selWhereClause & ArrFieldName.GetValue(i).ToString & " IS NULL"
                        Else
                            selWhereClause = selWhereClause & ArrFieldName.GetValue(i).ToString & "=" & ToSqlLiteral(CntValue) & ","
                        End If
                    End If
                Else
                    If IsDBNull(CntValue) Then
                        selWhereClause = selWhereClause & ArrFieldName.GetValue(i).ToString & " IS NULL"
                    Else
                        selWhereClause = selWhereClause & ArrFieldName.GetValue(i).ToString & "=" & ToSqlLiteral(CntValue) & ","
                    End If
                End If
                Try
                    ' Each condition drops its trailing comma and gains " and ", ready for the
                    ' next field.
                    selWhereClause = selWhereClause.TrimEnd(",")
                    selWhereClause = selWhereClause & " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & selWhereClause
                Catch ex As Exception
                End Try
            Next
            ' Worked example: group-by [Name],[Amt] with Name a character field, Amt numeric, row
            ' values O'Neil and 12.5, local path and GFName not Count, builds "WHERE LCase([Name])
            ' ='o''neil' and [Amt]=12.5 and ". Trimming space, d, n and a in that order removes
            ' the last "and" and leaves one trailing space.
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
        End If

    End Sub

    ''' <summary>
    ''' Empty text goes out as ''. Text that parses as a number or Boolean goes out unquoted, a
    ''' number in the invariant culture. Other text is quoted with inner quotes doubled. For
    ''' example, 12.5 stays 12.5 (12,5 under a comma culture also gives 12.5) and O'Neil becomes
    ''' 'O''Neil'. Double.TryParse uses the current culture.
    ''' </summary>
    Private Shared Function ToSqlLiteral(ByVal value As String) As String
        Dim number As Double
        Dim flag As Boolean
        If String.IsNullOrEmpty(value) Then
            Return "''"
        End If
        ' The R format keeps every digit of the parsed value, so the literal reads back as the
        ' same number.
        If Double.TryParse(value, number) Then
            Return number.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        If Boolean.TryParse(value, flag) Then
            Return value
        End If
        Return "'" & value.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Adds the parameters to the command in array order; a Nothing array leaves the command
    ''' unchanged.
    ''' </summary>
    Private Shared Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters() As OleDbParameter)
        If cmdParameters Is Nothing Then
            Return
        End If
        For Each parameter As OleDbParameter In cmdParameters
            cmd.Parameters.Add(parameter)
        Next
    End Sub

End Class
