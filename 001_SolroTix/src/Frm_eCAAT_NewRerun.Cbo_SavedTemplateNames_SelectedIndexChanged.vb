' Loads the rows of a saved multiple-rerun template from a local Access database into a grid, then
' ticks each matching row in the scheduled auto-run grid. The selection handler fills
' DGV_MultipleRerun_Savetemplate first and then reads it back, so the matching step depends on the
' load finishing first. A second handler empties both saved-template tables and closes the form,
' and a third shows the tip dialog. Option Compare Text makes every "=" string comparison here
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Math
Imports WINCER_GRD
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Threading.Thread
Imports Wincer_HtmlTextEditor
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Excel
Imports System.Data.Common

Partial Public Class Frm_eCAAT_NewRerun
    Inherits System.Windows.Forms.Form

    Private Sub Cbo_SavedTemplateNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SavedTemplateNames.SelectedIndexChanged
        Dim Filename As String
        Dim FunctionName As String
        Dim Results As String
        Dim PerformedAt As String

        ' Choosing the placeholder item leaves both grids as they are.
        If Cbo_SavedTemplateNames.SelectedItem.ToString = "--Please select Saved Templates--" Then
            Exit Sub

        End If

        Dim Reader As OleDbDataReader
        Dim Cmd As OleDbCommand
        Dim Tempname As String

        Tempname = Cbo_SavedTemplateNames.SelectedItem.ToString

        ' Clearing first keeps rows of the previously chosen template out of the match below.
        DGV_MultipleRerun_Savetemplate.Rows.Clear()

        Dim Query As String

        ' OLE DB binds "?" placeholders by position, so the name given in AddWithValue is ignored
        ' and only the order of parameters matters.
        Query = "Select [Template_Name],[FileName],[FunctionName],[Results],[PerformedAt] From [MultipleRerun_Savetemplate] Where [Template_Name] = ?"
        Cmd = New OleDbCommand

        Dim Cn As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;" & "Jet OLEDB:Database Password=;")
        Try

            Cn.Open()
            Cmd = New OleDbCommand(Query, Cn)
            Cmd.Parameters.AddWithValue("@Template_Name", Tempname)
            Reader = Cmd.ExecuteReader()

            While (Reader.Read() = True)
                ' Cells follow the SELECT order, so the template name sits in cell 0 and the
                ' matching loop reads cells 1 to 4.
                Dim row1() As String = {CStr(Reader.Item(0)), CStr(Reader.Item(1)), CStr(Reader.Item(2)), CStr(Reader.Item(3)), CStr(Reader.Item(4))}

                Me.DGV_MultipleRerun_Savetemplate.Rows.Add(row1)


            End While

            Reader.Close()
            Cmd.Cancel()
            Cn.Close()

        Catch ex As Exception

        End Try
        Try
            Dim counter As Integer = DGV_MultipleRerun_Savetemplate.Rows.Count - 1
            ' Each saved row is compared against every auto-run row.
            For q As Integer = 0 To counter
                Filename = DGV_MultipleRerun_Savetemplate.Rows(q).Cells(1).Value
                FunctionName = DGV_MultipleRerun_Savetemplate.Rows(q).Cells(2).Value
                Results = DGV_MultipleRerun_Savetemplate.Rows(q).Cells(3).Value
                PerformedAt = DGV_MultipleRerun_Savetemplate.Rows(q).Cells(4).Value

                Dim Counter1 As Integer = Dgv_Sch_AutoRun.Rows.Count - 1
                For z As Integer = 0 To Counter1
                    Dim Filename1 As String = Dgv_Sch_AutoRun.Rows(z).Cells(0).Value
                    Dim FunctionName1 As String = Dgv_Sch_AutoRun.Rows(z).Cells(1).Value
                    Dim Results1 As String = Dgv_Sch_AutoRun.Rows(z).Cells(2).Value
                    Dim PerformedAt1 As String = Dgv_Sch_AutoRun.Rows(z).Cells(3).Value

                    ' A row is ticked only when all four fields match, and because comparison is
                    ' case-insensitive, a saved file "a.xlsx" ticks an auto-run row whose file is
                    ' "A.XLSX". Ticks already set are never cleared here.
                    If Filename = Filename1 And FunctionName = FunctionName1 And Results = Results1 And PerformedAt = PerformedAt1 Then
                        Dgv_Sch_AutoRun.Rows(z).Cells(22).Value = True
                    End If

                Next
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_ClearSavedTemplates_Click(sender As Object, e As EventArgs) Handles Btn_ClearSavedTemplates.Click
        Try
            Dim Query As String
            Dim Cmd As OleDbCommand
            Query = ""
            ' "Delete *" is Access SQL syntax and removes every row of the table.
            Query = "Delete * FROM [MultipleRerun_Savetemplate]"
            Cmd = New OleDbCommand
            Dim Cn As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;" & "Jet OLEDB:Database Password=;")
            Cn.Open()
            Cmd = New OleDbCommand(Query, Cn)
            Cmd.ExecuteNonQuery()
            Cmd.Cancel()

            ' This inner Try lets the connection close and the message show even if clearing the
            ' list table fails.
            Try
                Dim CMD1 As New OleDbCommand
                Dim Query1 As String
                Query1 = "Delete * FROM [MultipleRerun_SavedtemplateList]"
                CMD1 = New OleDbCommand(Query1, Cn)
                CMD1.ExecuteNonQuery()
                CMD1.Cancel()

            Catch ex As Exception

            End Try
            Cn.Close()
            MessageBox.Show("All the Saved Templates Cleared Successfully", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The form closes after clearing, so the emptied template lists are not left on
            ' screen.
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the dialog once the modal ShowDialog call returns.
        Using logop As New Frm_TipOftheDay
            logop.ShowDialog()
        End Using
    End Sub

End Class
