' Fills the compare form's sheet and field pickers when it loads, drawing on shared state
' (tabname, gCFAllFields, gCFOrderFields, AVSheet) and the active Excel workbook. The primary
' sheet and both primary field lists come from the shared state, and the secondary sheet list
' comes from every sheet in the workbook except AVSheet. Placeholder entries go in first so that
' index 0 of each combo is a prompt. Errors while filling are reported in a message box, and the
' final selections still run afterwards.
Partial Public Class Frm_CompareNColumnMultiple
    Inherits System.Windows.Forms.Form

    Private Sub Frm_CompareNColumnMultiple_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "CompareNColumn"
        Else
            QuickTip = "CompareNColumn"
        End If

        Try

            AItem = ""

            Lst_Condition.Items.Clear()

            ' Added before any sheet names so it stays at index 0, which the SelectedIndex = 0
            ' calls near the end select.
            Cbo_SecSht.Items.Add("--Please select worksheet--")

            Cbo_3WaySht.Items.Add("--Please select worksheet--")

            Stylize(Me)
            ' Example: a tabname of 'Sales$' becomes Sales once $ and ' are stripped.
            Dim NRE As String = tabname
            NRE = NRE.Replace("$", "")
            NRE = NRE.Replace("'", "")

            Cbo_PriSht.Items.Add(NRE)
            Cbo_PriSht.Focus()
            Cbo_PriSht.SelectedIndex = 0

            Lst_PriFld.Items.Clear()

            ' Equal counts use the ordered field list as it is. Otherwise every field is listed
            ' with # shown as ., so Amt#1 appears as Amt.1.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For x As Integer = 0 To gCFOrderFields.Count - 1
                    Lst_PriFld.Items.Add(gCFOrderFields(x))
                    Lst_SF_3_PriFld.Items.Add(gCFOrderFields(x))
                Next
            Else
                For x As Integer = 0 To gCFAllFields.Count - 1
                    Dim NR As String = Nothing
                    NR = CStr(gCFAllFields(x))
                    Try
                        NR = NR.Replace("#", ".")
                    Catch ex As Exception
                    End Try
                    Lst_PriFld.Items.Add(NR)
                    Lst_SF_3_PriFld.Items.Add(NR)
                Next
            End If

            Dim SheetCount As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            ' Excel's Sheets collection is 1-based, so the loop runs from 1 to Count.
            For x As Integer = 1 To SheetCount
                Dim SheetName As String = Nothing
                SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(x).Name.ToString
                SheetName = SheetName.Replace("$", "")
                SheetName = SheetName.Replace("'", "")
                Cbo_SecSht.Items.Add(SheetName)
            Next

            ' Drops the sheet named AVSheet from the secondary choices. The ListBox-style Remove
            ' does nothing if no item matches.
            Cbo_SecSht.Items.Remove(AVSheet)

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Lst_SF_3_PriFld_SelectAll.Checked = True

        ' This still runs if loading failed partway, because the outer Catch reports the error and carries on.
        Cbo_SecSht.SelectedIndex = 0

        Cbo_3WaySht.SelectedIndex = 0

        ' Stores the active workbook's name as it was when the form loaded.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
    End Sub

End Class
