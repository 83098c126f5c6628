Imports Microsoft.Office.Tools.Excel
Imports System.Data.OleDb

Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_TCAAT_Sparklines
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On load, choose between two layouts. A workbook with an Excel file name gets column and sort
    ''' options. Any other workbook gets a save location instead.
    ''' </summary>
    Private Sub Frm_TCAAT_Sparklines_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try


            Dim workBookName As String = Nothing
            ' With no workbook open, ActiveWorkbook is Nothing, and reading Name throws. The
            ' exception is caught below, so every control keeps its designer state.
            workBookName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' Any name containing ".xls" passes, so ".xlsx", ".xlsm" and ".xlsb" all match and the
            ' first test adds nothing. The name is lower-cased first, so "BOOK.XLSX" also matches.
            ' A never-saved workbook such as "Book1" has no extension and takes
            ' the Else branch.
            If (workBookName.ToLowerInvariant().Contains(".xlsx")) Or (workBookName.ToLowerInvariant().Contains(".xls")) = True Then


                ' The workbook already has an Excel file name, so no save location is needed.
                Grb_SelectLocation.Enabled = False
                GroupBox1.Visible = True
                GroupBox3.Visible = True
                Label1.Visible = True
                cb_BaseColumn.Visible = True
                rb_PriAscending.Visible = True
                rb_PriDescending.Visible = True

                ' Runs only for a file-based workbook and only after the column and sort controls
                ' are visible. Any exception it raises is swallowed by the same Catch.
                LoadColumn()
            Else
                ' Enable the save location and hide the column and sort controls. No columns are
                ' loaded on this path, so cb_BaseColumn would be empty.
                Grb_SelectLocation.Enabled = True

                GroupBox1.Visible = False
                GroupBox3.Visible = False
                Label1.Visible = False
                cb_BaseColumn.Visible = False
                rb_PriAscending.Visible = False
                rb_PriDescending.Visible = False

            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
