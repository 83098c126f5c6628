Option Compare Text

''' <summary>
''' Highlight - Inconsistent Formula: in the checked columns of the active sheet, every data cell
''' whose formula (in R1C1 form) differs from the formula of the first data row is given the
''' chosen fill colour.
''' </summary>
Public Class Frm_Highlight_Inconsistent_Formula

    Private highlightColor As System.Drawing.Color = System.Drawing.Color.Yellow

    Private Sub Frm_Highlight_Inconsistent_Formula_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Inconsistent Formula"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        If gCFAllFields.Count = 0 Then
            MessageBox.Show("No fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Exit Sub
        End If
        For Each fld In If(gCFOrderFields.Count > 0, gCFOrderFields, gCFAllFields)
            Chkl_Columns.Items.Add(fld)
        Next
        PictureBox1.BackColor = highlightColor
    End Sub

    Private Sub chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SelectAll.CheckedChanged
        If chk_SelectAll.Checked Then
            SelectAll(Chkl_Columns)
        Else
            UnSelectAll(Chkl_Columns)
        End If
    End Sub

    Private Sub Btn_SelectColor_Click(sender As Object, e As EventArgs) Handles Btn_SelectColor.Click
        Using dlg As New ColorDialog()
            dlg.Color = highlightColor
            If dlg.ShowDialog() = DialogResult.OK Then
                highlightColor = dlg.Color
                PictureBox1.BackColor = highlightColor
            End If
        End Using
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If Chkl_Columns.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim sheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim lastCol As Integer = sheet.UsedRange.Columns.Count
        Dim lastRow As Integer = sheet.UsedRange.Rows.Count
        ' Excel colours are BGR: red in the low byte.
        Dim excelColor As Integer = CInt(highlightColor.R) + CInt(highlightColor.G) * 256 + CInt(highlightColor.B) * 65536
        Dim found As Integer = 0
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            For c As Integer = 1 To lastCol
                If Not Chkl_Columns.CheckedItems.Contains(CStr(sheet.Cells(1, c).Value)) Then Continue For
                Dim firstFormula As String = CStr(sheet.Cells(2, c).FormulaR1C1)
                Dim firstHasFormula As Boolean = CBool(sheet.Cells(2, c).HasFormula)
                For r As Integer = 3 To lastRow
                    Dim cell As Object = sheet.Cells(r, c)
                    Dim hasFormula As Boolean = CBool(cell.HasFormula)
                    If Not firstHasFormula And Not hasFormula Then Continue For
                    If hasFormula <> firstHasFormula OrElse CStr(cell.FormulaR1C1) <> firstFormula Then
                        cell.Interior.Color = excelColor
                        found += 1
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Close()
        If found = 0 Then
            MessageBox.Show("No inconsistent formula found.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(found & " cell(s) with inconsistent formula highlighted.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

End Class
