Option Compare Text
Option Explicit On
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Array
Imports System.Runtime.InteropServices
Partial Public Class Frm_ResultForm_PatternAnalysis1
    Inherits System.Windows.Forms.Form


    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Extract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Extract.Click
        Try
            Ds_Export = New DataTable
            Ds_Export = Ds.Tables(0)

            Me.Hide()

            Dim Excel_Form As New Frm_ExportResult
            Excel_Form.Pareto_DisplayType = DisplayType
            Excel_Form.ShowDialog()
            Excel_Form.Dispose()

            DataGridView1.Refresh()
            Me.Show()
            Me.Close()

            Call EnableDisableMenuAfterExcelView()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Decimals()
        Try

            For I As Integer = 0 To DataGridView1.Columns.Count - 1
                Dim ExclColName As String = Nothing
                ExclColName = DataGridView1.Columns(I).ToString

                If ExclColName.Contains("Date") = False Then
                    DataGridView1.Columns(I).DefaultCellStyle.Format = "N2"
                End If
            Next

            For I As Integer = 0 To DataGridView2.Columns.Count - 1
                Dim ExclColName As String = Nothing
                ExclColName = DataGridView2.Columns(I).ToString

                If ExclColName.Contains("Date") = False Then
                    DataGridView2.Columns(I).DefaultCellStyle.Format = "N2"

                End If
            Next

            For I As Integer = 0 To DataGridView3.Columns.Count - 1
                Dim ExclColName As String = Nothing
                ExclColName = DataGridView3.Columns(I).ToString

                If ExclColName.Contains("Date") = False Then
                    DataGridView3.Columns(I).DefaultCellStyle.Format = "N2"

                End If
            Next

            For I As Integer = 0 To DataGridView4.Columns.Count - 1
                Dim ExclColName As String = Nothing
                ExclColName = DataGridView4.Columns(I).ToString

                If ExclColName.Contains("Date") = False Then
                    DataGridView4.Columns(I).DefaultCellStyle.Format = "N2"

                End If
            Next

            For I As Integer = 0 To DataGridView5.Columns.Count - 1
                Dim ExclColName As String = Nothing
                ExclColName = DataGridView5.Columns(I).ToString

                If ExclColName.Contains("Date") = False Then
                    DataGridView5.Columns(I).DefaultCellStyle.Format = "N2"

                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    Private Function ConvertToLetter(ByVal num As Integer) As String
        num -= 1
        If (num < 0) Or (num >= 702) Then
            Return "-"
        ElseIf num < 26 Then
            Return Chr(num + 65)
        Else
            Return Chr(num \ 26 + 64) & Chr(num Mod 26 + 65)
        End If
    End Function
    Private Function QuoteLiteral(ByVal value As Object) As String
        Dim text As String = If(value Is Nothing OrElse IsDBNull(value), String.Empty, CStr(value))
        Return text.Replace("'", "''")
    End Function

    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub DrillDownResult(ByVal DrilQuery As String)


        DrillDataSet.Clear()
        Dim drilCnt As Integer = 0
        Try
            DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            drilCnt = DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ResultFormName = "Pattern Analysis"

        If drilCnt >= 1 Then
            Dim FrmRe As New FrmDrillDownResult
            DrillQryString = DrilQuery
            FrmRe.ShowDialog()
        Else
            MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gCFPatternOptions = "Details" Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception

        End Try

        Try
            Dim Fld_Seq As String = Nothing
            For I As Integer = 0 To gRESelFld_ToDis.Count - 1
                Fld_Seq = Fld_Seq & "[" & gRESelFld_ToDis(I).ToString & "],"
            Next

            Fld_Seq = Fld_Seq.TrimEnd(CType(",", Char))

            CelValue = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value

            If DisplayType = "Summary" Then
                If CelValue1.ToString = Nothing Then
                    QryStr = "Select " & Fld_Seq & " from [" & tabname & "] WHERE [" + gReFirstFld + "] is Null " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                Else
                    If gCFNum.Contains(gReFirstFld) = True Then
                        QryStr = "Select " & Fld_Seq & " from [" & tabname & "] WHERE [" + gReFirstFld + "]=" & NumericLiteral(CelValue1) & " " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                    ElseIf gCFDate.Contains(gReFirstFld) = True Then
                        QryStr = "Select " & Fld_Seq & " from [" & tabname & "] WHERE format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & QuoteLiteral(CelValue1) & "','dd/MM/yyyy') " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                    Else
                        QryStr = "Select " & Fld_Seq & " from [" & tabname & "] WHERE [" + gReFirstFld + "]='" & QuoteLiteral(CelValue1) & "' " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                    End If
                End If
            ElseIf DisplayType = "Details" Then
                If CelValue1.ToString = Nothing Then
                    QryStr = "Select " & Fld_Seq & " from [" & tabname & "] WHERE [" + gReFirstFld + "] is Null and [" + gReSecFld + "] is Null " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                Else
                    If gCFNum.Contains(gReFirstFld) = True Then
                        QryStr = "Select " & Fld_Seq & " from [" & tabname & "] WHERE [" + gReFirstFld + "]=" & NumericLiteral(CelValue1) & " and [" + gReSecFld + "]=" & NumericLiteral(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                    ElseIf gCFDate.Contains(gReFirstFld) = True Then
                        QryStr = "Select " & Fld_Seq & " from [" & tabname & "] WHERE format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & QuoteLiteral(CelValue1) & "','dd/MM/yyyy') and [" + gReSecFld + "]=" & NumericLiteral(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                    Else
                        QryStr = "Select " & Fld_Seq & " from [" & tabname & "] WHERE [" + gReFirstFld + "]='" & QuoteLiteral(CelValue1) & "' and [" + gReSecFld + "]=" & NumericLiteral(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                    End If
                End If
            Else
                If CelValue1.ToString = Nothing Then
                    QryStr = "Select " & Fld_Seq & " from [" & tabname & "] WHERE [" + gReFirstFld + "] is Null " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                Else
                    If gCFNum.Contains(gReFirstFld) = True Then
                        QryStr = "Select " & Fld_Seq & " from [" & tabname & "] WHERE [" + gReFirstFld + "]=" & NumericLiteral(CelValue1) & " " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                    ElseIf gCFDate.Contains(gReFirstFld) = True Then
                        QryStr = "Select " & Fld_Seq & " from [" & tabname & "] WHERE format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & QuoteLiteral(CelValue1) & "','dd/MM/yyyy') " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                    Else
                        QryStr = "Select " & Fld_Seq & " from [" & tabname & "] WHERE [" + gReFirstFld + "]='" & QuoteLiteral(CelValue1) & "' " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                    End If

                End If
            End If

            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
