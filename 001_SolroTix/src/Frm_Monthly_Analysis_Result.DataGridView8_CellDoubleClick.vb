' Double-clicking a row in DataGridView8 builds a drill-down query from that row's group value and
' first-field value and hands it to DrillDownResult. Changing tabs shows or hides the chart and
' extract buttons. Option Compare Text makes string "=" tests case-insensitive, so "details" also
' ends the handler.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Math


Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView8_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView8.CellDoubleClick
        ' A negative row index means the header row was clicked, which has no record to drill
        ' into.
        If e.RowIndex < 0 Then Exit Sub
        ' Any error while reading gRePeriodType is ignored, and the drill-down goes ahead.
        Try
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            Dim SlctAcdfld As String = Nothing
            ' Builds the select list, e.g. fields A and B give "[A],[B]". An empty list leaves
            ' Nothing, TrimEnd then throws, and the handler shows the error without a drill-down.
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1

                SlctAcdfld = SlctAcdfld & "[" & gRESelFld_ToDis.Item(i).ToString & "]" & ","

            Next
            SlctAcdfld = SlctAcdfld.TrimEnd(",")

            ' The row comes from CurrentCell, not e.RowIndex. Cell 0 holds the group value and
            ' cell 1 holds the first-field value.
            CelValue = Me.DataGridView8.Rows(Me.DataGridView8.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = Me.DataGridView8.Rows(Me.DataGridView8.CurrentCell.RowIndex).Cells(1).Value

            ' For a String, "= Nothing" is also True when the string is empty.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf Svr_sCAAT_Active = False Then

                ' The branch is chosen by whether each field, with its brackets removed, is listed
                ' in gCFNum. Listed fields are written as bare numbers through SqlNumber. Other
                ' fields are quoted with their single quotes doubled, so O'Neil becomes 'O''Neil'.
                ' The first WHERE in gReActualcond becomes " and ", so its conditions are added
                ' after these two.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And (gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", ""))) Then
                    QryStr = "Select " & SlctAcdfld & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate(" & SqlNumber(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False) And (gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", ""))) Then
                    QryStr = "Select " & SlctAcdfld & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                ElseIf (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", ""))) And (gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False) Then
                    QryStr = "Select " & SlctAcdfld & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & SqlNumber(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & SlctAcdfld & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If
            End If


            ' When Svr_sCAAT_Active is True, no branch runs, and QryStr keeps whatever value it
            ' held before.
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function SqlNumber(value As Object) As String
        ' The invariant culture and the "R" format give a round-trippable value with a dot, so
        ' 1234.5 stays "1234.5" even under a decimal-comma locale. A value that can't be converted
        ' throws, and the caller shows the error.
        Return Convert.ToDouble(value).ToString("R", CultureInfo.InvariantCulture)
    End Function
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If Not TabControl1.SelectedTab.Name = "Chart" Then
                Btn_Excel_Chart.Visible = False
                UpDateMyStatus()
            Else
                ' The chart is built only when the first table has at least two columns.
                If Not Ds.Tables(0).Columns.Count < 2 Then
                    Btn_Excel_Chart.Visible = True
                    ChartInitialize()
                    ModifyChartView()
                Else
                    MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If
            End If
            ' The extract button is hidden only on TabPage1.
            If TabControl1.SelectedTab.Name = "TabPage1" Then
                Btn_Extract.Visible = False
            Else
                Btn_Extract.Visible = True
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
