' Prepares the change-comparison form on load by clearing the workbook and sheet pickers, filling
' the second workbook list with every open Excel workbook and the first with only the active one.
' It records the active workbook, its path, sheet name and sheet index in shared fields, then
' preselects both lists and hides the result panels.
Imports WinForms = System.Windows.Forms
Partial Public Class FrmIdentifyChanges
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception below is caught and reported, and one failed step skips all later ones
    ''' except hiding the result panels. With no workbook open, ActiveWorkbook is Nothing and
    ''' setup stops early.
    ''' </summary>
    Private Sub FrmIdentifyChanges_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' QuickTip gets the same text whichever select state is set.
        If eCAAT_Pro_SelectState = True Then
            GlobalVariable1.QuickTip = "Identify Changes"
        ElseIf eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "Identify Changes"
        Else
            GlobalVariable1.QuickTip = "Identify Changes"
        End If
        EmpCol()
        Try
            RadioExcel.Checked = True
            BrowseBtn.Visible = False
            ComboWorkBookName1.Items.Clear()
            ComboWorkBookName2.Items.Clear()
            ComboSheetName1.Items.Clear()
            ComboSheetName2.Items.Clear()
            Stylize(Me)
            objExcel = Globals.ThisAddIn.Application
            ' Items are added in the Workbooks collection order, so they are not sorted by name.
            For Each WBName As Object In Globals.ThisAddIn.Application.Workbooks
                ComboWorkBookName2.Items.Add(WBName.name)
            Next
            ' These shared fields hold the active workbook and sheet as they were when the form
            ' opened.
            s = objExcel.ActiveWorkbook.FullName
            WBName = objExcel.ActiveWorkbook.Name
            objWorkBook = objExcel.ActiveWorkbook
            AVSheet = objExcel.ActiveSheet.Name
            AVSIndex = objExcel.ActiveSheet.index
            ComboWorkBookName1.Items.Add(WBName)
            ComboWorkBookName1.Focus()
            ComboWorkBookName2.Focus()
            ' The first list holds only the active workbook, so index 0 selects it. In the second
            ' list, index 0 is the first open workbook, which may be a different one.
            ComboWorkBookName1.SelectedIndex = 0
            ComboWorkBookName2.SelectedIndex = 0
            Panel_Changed.Visible = False
            Panel_NotChanged.Visible = False
            Chk_CompareFields.Checked = False
            ' The comparison options stay disabled until code elsewhere enables them.
            GroupBox1.Enabled = False
        Catch ex As Exception
            Panel_Changed.Visible = False
            Panel_NotChanged.Visible = False
            WinForms.MessageBox.Show(ex.Message, Me.Text, WinForms.MessageBoxButtons.OK, WinForms.MessageBoxIcon.Warning)
        End Try
    End Sub
End Class
