' Fills the comparison form's lists when it loads and makes the first selections. The primary
' sheet list gets the current tab name, and both field lists get the ordered field names. The
' secondary sheet list gets every sheet of the active workbook. All inputs come from
' GlobalVariable1, so they must be set before the form opens.
Imports WINCER_GRD
Imports System.Data.OleDb
Partial Public Class Frm_CompareNColumnFourFiles
    Inherits System.Windows.Forms.Form

    Private Sub Frm_CompareNColumnFourFiles_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If GlobalVariable1.eCAAT_Pro_SelectState = True Then
            GlobalVariable1.QuickTip = "CompareNColumn"
        Else
            GlobalVariable1.QuickTip = "CompareNColumn"
        End If
        Try

            GlobalVariable1.AItem = ""
            Lst_Condition.Items.Clear()

            Cbo_SecSht.Items.Add("--Please select worksheet--")
            Cbo_3WaySht.Items.Add("--Please select worksheet--")
            Cbo_4thSht.Items.Add("--Please select worksheet--")

            'Comman Mene Bar Apply////..............

            GlobalVariable1.Stylize(Me)

            Dim TempSheet As String = GlobalVariable1.tabname
            ' Sheet names can be quoted or end in "$", so both characters are removed, e.g. "'My
            ' Sheet$'" becomes "My Sheet".
            TempSheet = TempSheet.Replace("$", "")
            TempSheet = TempSheet.Replace("'", "")
            Cbo_PriSht.Items.Add(TempSheet)

            Cbo_PriSht.Focus()
            ' The list holds only the entry just added, so index 0 is the tab name.
            Cbo_PriSht.SelectedIndex = 0

            Lst_PriFld.Items.Clear()

            'list of fields
            If GlobalVariable1.gCFAllFields.Count = GlobalVariable1.gCFOrderFields.Count Then
                ' When the counts match, names are added unchanged; otherwise each "#" becomes
                ' ".", e.g. "Amt#Net" becomes "Amt.Net".
                For ai As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    Lst_PriFld.Items.Add(GlobalVariable1.gCFOrderFields.Item(ai)) : Lst_SF_3_PriFld.Items.Add(GlobalVariable1.gCFOrderFields.Item(ai))
                Next
            Else
                For ai As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    Dim st As String = Nothing
                    st = GlobalVariable1.gCFOrderFields.Item(ai)
                    Try
                        st = st.Replace("#", ".")
                    Catch ex As Exception
                    End Try
                    Lst_PriFld.Items.Add(st) : Lst_SF_3_PriFld.Items.Add(st)
                Next
            End If

            Dim w As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            ' Excel's Sheets collection is 1-based, so the loop runs from 1 to Count.
            For i As Integer = 1 To w
                Dim x As String = Nothing
                x = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name.ToString
                x = x.Replace("$", "")
                x = x.Replace("'", "")
                Cbo_SecSht.Items.Add(x)
            Next

            ' Remove does nothing when no entry matches GlobalVariable1.AVSheet.
            Cbo_SecSht.Items.Remove(GlobalVariable1.AVSheet)

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Lst_SF_3_PriFld_SelectAll.Checked = True

        ' These lines run after the Try, so they still run if setup fails. Index 0 is the
        ' placeholder added at the start.
        Cbo_SecSht.SelectedIndex = 0
        Cbo_3WaySht.SelectedIndex = 0
        Cbo_4thSht.SelectedIndex = 0
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

    End Sub

End Class
