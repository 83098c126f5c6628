Option Compare Text

Imports System
Imports System.Management
Imports vb = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Drawing.Image
Imports WINCER_Tab.CustomTabControl
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports ExpandableGridView
Imports WINCER_GRD
Imports System.Web
Imports WINCER_PF
Imports Microsoft.Web
Imports Microsoft.AspNet.SignalR.Client.Hubs
Imports Fraud_Detection_Web_Services.WebReference
Imports System.ServiceModel
Imports Excel = Microsoft.Office.Interop.Excel 'Added for Application Export into Excel
Imports SolroTix.MyDataGridView
Imports System.Net.Http
Imports Newtonsoft.Json
Imports DataGridView = System.Windows.Forms.DataGridView
Imports DataGridViewCellStyle = System.Windows.Forms.DataGridViewCellStyle
Imports DataGridViewContentAlignment = System.Windows.Forms.DataGridViewContentAlignment


Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If GlobalVariable1.gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            Dim d As String = Nothing
            For i As Integer = 0 To GlobalVariable1.gRESelFld_ToDis.Count - 1
                d = d & "[" & GlobalVariable1.gRESelFld_ToDis(i).ToString() & "],"
            Next
            d = d.TrimEnd(","c)
            GlobalVariable1.CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            GlobalVariable1.CelValue1 = Nothing
            GlobalVariable1.CelValue1 = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value
            If GlobalVariable1.gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            If Not Server_Connection.Svr_sCAAT_Active Then
                If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld.Replace("[", "").Replace("]", "")) And GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & d & "  From [" & GlobalVariable1.tabname & "] where   " & GlobalVariable1.gReGroupBy & " = " & ToSqlNumber(GlobalVariable1.CelValue) & " and " & GlobalVariable1.gReFirstFld & " = " & ToSqlNumber(GlobalVariable1.CelValue1) & "  " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""
                ElseIf Not GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld.Replace("[", "").Replace("]", "")) And GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & d & "  From [" & GlobalVariable1.tabname & "] where   " & GlobalVariable1.gReGroupBy & " = " & ToSqlNumber(GlobalVariable1.CelValue) & " and " & GlobalVariable1.gReFirstFld & " = '" & Replace(GlobalVariable1.CelValue1 & "", "'", "''") & "'  " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""
                ElseIf GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld.Replace("[", "").Replace("]", "")) And Not GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & d & "  From [" & GlobalVariable1.tabname & "] where   " & GlobalVariable1.gReGroupBy & " = '" & Replace(GlobalVariable1.CelValue & "", "'", "''") & "' and " & GlobalVariable1.gReFirstFld & " = " & ToSqlNumber(GlobalVariable1.CelValue1) & "   " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""
                Else
                    QryStr = "Select " & d & "  From [" & GlobalVariable1.tabname & "] where   " & GlobalVariable1.gReGroupBy & " = '" & Replace(GlobalVariable1.CelValue & "", "'", "''") & "' and " & GlobalVariable1.gReFirstFld & " = '" & Replace(GlobalVariable1.CelValue1 & "", "'", "''") & "'   " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DataGridView3_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If GlobalVariable1.gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            Dim d As String = Nothing
            For i As Integer = 0 To GlobalVariable1.gRESelFld_ToDis.Count - 1
                d = d & "[" & GlobalVariable1.gRESelFld_ToDis(i).ToString() & "],"
            Next
            d = d.TrimEnd(","c)
            GlobalVariable1.CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            GlobalVariable1.CelValue1 = Nothing
            GlobalVariable1.CelValue1 = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value
            If GlobalVariable1.gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            If Not Server_Connection.Svr_sCAAT_Active Then
                If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld.Replace("[", "").Replace("]", "")) And GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & d & "  From [" & GlobalVariable1.tabname & "] where   " & GlobalVariable1.gReGroupBy & " = " & ToSqlNumber(GlobalVariable1.CelValue) & " and " & GlobalVariable1.gReFirstFld & " = " & ToSqlNumber(GlobalVariable1.CelValue1) & "  " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""
                ElseIf Not GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld.Replace("[", "").Replace("]", "")) And GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & d & "  From [" & GlobalVariable1.tabname & "] where   " & GlobalVariable1.gReGroupBy & " = " & ToSqlNumber(GlobalVariable1.CelValue) & " and " & GlobalVariable1.gReFirstFld & " = '" & Replace(GlobalVariable1.CelValue1 & "", "'", "''") & "'  " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""
                ElseIf GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld.Replace("[", "").Replace("]", "")) And Not GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & d & "  From [" & GlobalVariable1.tabname & "] where   " & GlobalVariable1.gReGroupBy & " = '" & Replace(GlobalVariable1.CelValue & "", "'", "''") & "' and " & GlobalVariable1.gReFirstFld & " = " & ToSqlNumber(GlobalVariable1.CelValue1) & "   " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""
                Else
                    QryStr = "Select " & d & "  From [" & GlobalVariable1.tabname & "] where   " & GlobalVariable1.gReGroupBy & " = '" & Replace(GlobalVariable1.CelValue & "", "'", "''") & "' and " & GlobalVariable1.gReFirstFld & " = '" & Replace(GlobalVariable1.CelValue1 & "", "'", "''") & "'   " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DataGridView4_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If GlobalVariable1.gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            Dim d As String = Nothing
            For i As Integer = 0 To GlobalVariable1.gRESelFld_ToDis.Count - 1
                d = d & "[" & GlobalVariable1.gRESelFld_ToDis(i).ToString() & "],"
            Next
            d = d.TrimEnd(","c)
            GlobalVariable1.CelValue = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(0).Value
            GlobalVariable1.CelValue1 = Nothing
            GlobalVariable1.CelValue1 = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value
            If GlobalVariable1.gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            If Not Server_Connection.Svr_sCAAT_Active Then
                If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld.Replace("[", "").Replace("]", "")) And GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & d & "  From [" & GlobalVariable1.tabname & "] where   " & GlobalVariable1.gReGroupBy & " = " & ToSqlNumber(GlobalVariable1.CelValue) & " and " & GlobalVariable1.gReFirstFld & " = " & ToSqlNumber(GlobalVariable1.CelValue1) & "  " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""
                ElseIf Not GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld.Replace("[", "").Replace("]", "")) And GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & d & "  From [" & GlobalVariable1.tabname & "] where   " & GlobalVariable1.gReGroupBy & " = " & ToSqlNumber(GlobalVariable1.CelValue) & " and " & GlobalVariable1.gReFirstFld & " = '" & Replace(GlobalVariable1.CelValue1 & "", "'", "''") & "'  " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""
                ElseIf GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld.Replace("[", "").Replace("]", "")) And Not GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & d & "  From [" & GlobalVariable1.tabname & "] where   " & GlobalVariable1.gReGroupBy & " = '" & Replace(GlobalVariable1.CelValue & "", "'", "''") & "' and " & GlobalVariable1.gReFirstFld & " = " & ToSqlNumber(GlobalVariable1.CelValue1) & "   " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""
                Else
                    QryStr = "Select " & d & "  From [" & GlobalVariable1.tabname & "] where   " & GlobalVariable1.gReGroupBy & " = '" & Replace(GlobalVariable1.CelValue & "", "'", "''") & "' and " & GlobalVariable1.gReFirstFld & " = '" & Replace(GlobalVariable1.CelValue1 & "", "'", "''") & "'   " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
