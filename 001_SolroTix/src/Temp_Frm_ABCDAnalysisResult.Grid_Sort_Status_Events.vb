' Handles user actions on the ABCD analysis result form. A header click on any of the four grids
' turns on automatic sorting, selects the clicked column, stores its index and Tag on the form,
' then refreshes the statistics and the status labels. UpDateMyStatus takes the digits from each
' rule tab's caption as a percentage and scales Pareto_FldCount by it, showing either one rule's
' value or, on the combined tab, the sum over all four. A double-click on the first grid builds a
' SELECT for the source records that match the row's key values plus the current condition, using
' SqlNumber for numeric keys, and passes it to DrillDownResult. Option Compare Text makes the
' string tests here, such as tab names and DisplayType, ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports System.Globalization

Imports System.Data.SqlClient


Partial Public Class Temp_Frm_ABCDAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sort mode is reset to Automatic on every click, so each column of grid 1 sorts from its
    ''' header. ColumnIndex and Me.Tag are set before ShowStatistics and UpDateMyStatus are called,
    ''' so anything those calls read from them sees the clicked column.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick

        For Each col As DataGridViewColumn In DataGridView1.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        With DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView1.Columns(e.ColumnIndex).Tag

        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as the grid 1 handler, applied to grid 2; the form-level ColumnIndex and Tag are
    ''' shared by all four grids, so the last header clicked on any grid wins.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick


        For Each col As DataGridViewColumn In DataGridView2.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        With DataGridView2
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView2.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView2.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

    End Sub

    ''' <summary>
    ''' Same steps as the grid 1 handler, applied to grid 3.
    ''' </summary>
    Private Sub DataGridView3_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
        For Each col As DataGridViewColumn In DataGridView3.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        With DataGridView3
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView3.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView3.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as the grid 1 handler, applied to grid 4.
    ''' </summary>
    Private Sub DataGridView4_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick
        For Each col As DataGridViewColumn In DataGridView4.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        With DataGridView4
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView4.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView4.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

    End Sub

    ''' <summary>
    ''' Picks a branch by the selected tab's name. Any failure, such as a caption whose digits do
    ''' not form a single number for CDbl, is swallowed by the empty Catch, and the labels keep
    ''' their previous text.
    ''' </summary>
    Private Sub UpDateMyStatus()
        Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Dim myvalue As String = Nothing
                myvalue = TabControl1.TabPages(0).Text
                ' Every non-digit becomes a space and Trim removes the outer ones, so a caption
                ' like "80%" becomes "80"; digits split by other text leave inner spaces, and CDbl
                ' then throws.
                myvalue = Regex.Replace(myvalue, "[^\d]", " ")
                myvalue = myvalue.Trim
                ' With Pareto_FldCount = 250 and "80", the value is 250 * 80 / 100 = 200, shown as
                ' "ABCD Analysis - 80 %  Value - 200".
                ParetoPercentage = Pareto_FldCount * CDbl(myvalue) / 100
                Lbl_Parato1.Text = "ABCD Analysis - " & myvalue & " %  Value - " & ParetoPercentage & ""
                ' The record count comes from the grid belonging to this tab, so it changes as the
                ' user switches tabs.
                lblRecords.Text = Me.DataGridView1.RowCount & " Records     Condition : " & gReCondtoDisp & ""

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Dim myvalue As String = Nothing
                myvalue = TabControl1.TabPages(1).Text
                myvalue = Regex.Replace(myvalue, "[^\d]", " ")
                myvalue = myvalue.Trim
                ParetoPercentage = Pareto_FldCount * CDbl(myvalue) / 100
                Lbl_Parato1.Text = "ABCD Analysis - " & myvalue & " %  Value - " & ParetoPercentage & ""
                lblRecords.Text = Me.DataGridView2.RowCount & " Records     Condition : " & gReCondtoDisp & ""

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Dim myvalue As String = Nothing
                myvalue = TabControl1.TabPages(2).Text
                myvalue = Regex.Replace(myvalue, "[^\d]", " ")
                myvalue = myvalue.Trim
                ParetoPercentage = Pareto_FldCount * CDbl(myvalue) / 100
                Lbl_Parato1.Text = "ABCD Analysis - " & myvalue & " %  Value - " & ParetoPercentage & ""
                lblRecords.Text = Me.DataGridView3.RowCount & " Records     Condition : " & gReCondtoDisp & ""

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Dim myvalue As String = Nothing
                myvalue = TabControl1.TabPages(3).Text
                myvalue = Regex.Replace(myvalue, "[^\d]", " ")
                myvalue = myvalue.Trim
                ParetoPercentage = Pareto_FldCount * CDbl(myvalue) / 100
                Lbl_Parato1.Text = "ABCD Analysis - " & myvalue & " %  Value - " & ParetoPercentage & ""
                lblRecords.Text = Me.DataGridView4.RowCount & " Records     Condition : " & gReCondtoDisp & ""

            ElseIf TabControl1.SelectedTab.Name = "TabPage1" Then
                Dim Myvalue1 As String = Nothing
                Dim MyStr1 As String = Nothing
                Dim MyDbl1 As Double
                Dim MyStr2 As String = Nothing
                Dim MyDbl2 As Double
                Dim MyStr3 As String = Nothing
                Dim MyDbl3 As Double
                Dim MyStr4 As String = Nothing
                MyStr1 = TabControl1.TabPages(0).Text
                MyStr1 = Regex.Replace(MyStr1, "[^\d]", " ")
                MyStr1 = MyStr1.Trim
                MyDbl1 = Pareto_FldCount * CDbl(MyStr1) / 100

                MyStr2 = TabControl1.TabPages(1).Text
                MyStr2 = Regex.Replace(MyStr2, "[^\d]", " ")
                MyStr2 = MyStr2.Trim
                MyDbl2 = Pareto_FldCount * CDbl(MyStr2) / 100

                MyStr3 = TabControl1.TabPages(2).Text
                MyStr3 = Regex.Replace(MyStr3, "[^\d]", " ")
                MyStr3 = MyStr3.Trim
                MyDbl3 = Pareto_FldCount * CDbl(MyStr3) / 100
                MyStr4 = TabControl1.TabPages(3).Text
                MyStr4 = Regex.Replace(MyStr4, "[^\d]", " ")
                MyStr4 = MyStr4.Trim
                Dim MyDbl4 As Double
                MyDbl4 = Pareto_FldCount * CDbl(MyStr4) / 100
                ParetoPercentage = MyDbl1 + MyDbl2 + MyDbl3 + MyDbl4
                ' CInt needs each trimmed caption to be a plain integer; otherwise the Catch
                ' leaves the label unchanged.
                Myvalue1 = CStr(CInt(MyStr1) + CInt(MyStr2) + CInt(MyStr3) + CInt(MyStr4))
                Lbl_Parato1.Text = "ABCD Analysis - " & Myvalue1 & " %  Value - " & ParetoPercentage & ""

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the percentage labels whenever the user moves to another tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        UpDateMyStatus()

    End Sub

    ''' <summary>
    ''' Builds a query for the source records behind the double-clicked row and passes it to
    ''' DrillDownResult. Any failure, including an empty field list or no current cell, is shown as
    ''' an error and nothing opens.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Row index -1 is the header row, so double-clicks there open nothing.
        If e.RowIndex < 0 Then Exit Sub
        Try
            ' In "Details" period mode drill-down is disabled. The Try only guards the read, so an
            ' error there lets the drill-down go on.
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        Try
            Dim MyStr As String = Nothing
            Dim i As Integer
            ' Bracketed field list: fields A and B give "[A],[B]," and the TrimEnd below drops the
            ' last comma.
            For i = 0 To gRESelFld_ToDis.Count - 1
                MyStr = MyStr & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            MyStr = MyStr.TrimEnd(",")

            ' The key is read from column 0 of the current cell's row, not from e.RowIndex.
            CelValue = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value

            If DisplayType = "Summary" Then
                ' Comparing to Nothing in VB also matches an empty string, so blank keys (DBNull
                ' gives empty text) are queried with "is Null".
                If (CelValue.ToString = Nothing) Then
                    ' Replace with start 1, count 1 and text compare turns only the first "WHERE"
                    ' in the saved condition, in any case, into " and ". For example, " WHERE
                    ' [X]>5" becomes "  and  [X]>5", which adds the condition to this key filter.
                    QryStr = "Select " & MyStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " "
                Else
                    ' The key's type comes from membership in gCFNum or gCFDate. Numbers go in
                    ' unquoted through SqlNumber. Dates are compared by formatting both sides as
                    ' dd/MM/yyyy, so any time part is ignored. Other values are quoted with inner
                    ' quotes doubled, so it's becomes 'it''s'.
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & MyStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & MyStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " "
                    Else
                        QryStr = "Select " & MyStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " "

                    End If
                End If
            ElseIf DisplayType = "Details" Then
                If (CelValue.ToString = Nothing) Then
                    ' In Details mode column 1 holds the second field's value, matched by the
                    ' field's type (SecFldCondition).
                    QryStr = "Select " & MyStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & SecFldCondition(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & MyStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber(CelValue) & SecFldCondition(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & MyStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy')" & SecFldCondition(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " "
                    Else
                        QryStr = "Select " & MyStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & SecFldCondition(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " "
                    End If
                End If
            Else
                ' Any other DisplayType builds the same query as Summary, filtering on the first
                ' field only.
                If (CelValue.ToString = Nothing) Then
                    QryStr = "Select " & MyStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & MyStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & MyStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " "
                    Else
                        QryStr = "Select " & MyStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, 1) & " "
                    End If
                End If
            End If
            ' QryStr is passed on only if every step above succeeded; any exception goes to the
            ' message box instead.
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Formats a key for SQL with the invariant culture on both parse and output, so a value of
    ''' 1234.5 is written "1234.5" even where the system uses a decimal comma.
    ''' </summary>
    Private Shared Function SqlNumber(ByVal value As Object) As String
        Dim number As Decimal
        If Decimal.TryParse(Convert.ToString(value, CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture, number) Then
            Return number.ToString(CultureInfo.InvariantCulture)
        End If
        ' Values outside the Decimal range, such as 1E+30, fall back to round-trip Double text.
        ' Non-numeric values throw here, and the caller's Catch then shows the error.
        Return Convert.ToDouble(value).ToString("R", CultureInfo.InvariantCulture)
    End Function

End Class
