' When a newly created FrmNavigate has no grid rows, adds a worksheet after the last sheet of the
' active workbook, names it after the join mode held in gReintFld and writes a bold "No Record
' Found" in A1. Whether or not a sheet was added, this form then closes and the navigation form is
' disposed. Option Compare Text makes the gReintFld comparisons case-insensitive.
Option Compare Text

Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form

    Private Sub Load_To_Empty() 'All Primary , All Secondary , All Record in File A , All Record in File B, All Record in File A/B
        Dim Nav As FrmNavigate
        Nav = New FrmNavigate
        With Nav
            ' The sheet is created only when the grid reports zero rows; otherwise only the
            ' cleanup below runs.
            If (.DataGridView1.RowCount = 0) Then
                ' Adding after the last sheet puts the new sheet at the end and makes it the
                ' active sheet, which is why the naming below goes through ActiveSheet.
                Dim NewSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
                ' If gReintFld matches none of these modes, the sheet keeps the default name Excel
                ' gave it.
                If (gReintFld = "Records From Both the Files") Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_BothTableMatch"
                    Catch
                        ' Sheet names must be unique, so a taken name throws and the current
                        ' millisecond (0 to 999) is appended instead, as in
                        ' "JF_BothTableMatch_437".
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_BothTableMatch_" & Now.Millisecond
                    End Try
                ElseIf (gReintFld = "All Primary Files") Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlyPrimary"
                    Catch
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlyPrimary_" & Now.Millisecond
                    End Try
                ElseIf (gReintFld = "All Secondary Files") Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlySecondary"
                    Catch
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlySecondary_" & Now.Millisecond
                    End Try
                ElseIf (gReintFld = "All Records in Primary") Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPrimary"
                    Catch
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPrimary_" & Now.Millisecond
                    End Try
                ElseIf (gReintFld = "All Records in Secondary") Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInSecondary"
                    Catch
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInSecondary_" & Now.Millisecond
                    End Try
                ElseIf (gReintFld = "All Records in Primary/Secondary") Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPriSec"
                    Catch
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPriSec_" & Now.Millisecond
                    End Try

                End If
                NewSheet.Select
                Globals.ThisAddIn.Application.Range("A1").Select
                Globals.ThisAddIn.Application.Selection.Font.Bold = True
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
                ' Autofit widens column A so the message text is fully visible.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.Cells(1, 1).Select
            End If
            ' The cleanup runs on both paths and puts the cursor back to the default.
            Me.Close()
            Nav.Hide()
            Nav.Dispose()
            Nav = Nothing
            Cursor = Cursors.Default
        End With
    End Sub

End Class
