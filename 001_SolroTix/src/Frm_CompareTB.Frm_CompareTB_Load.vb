' Fills the compare form's pickers when it loads. The primary combos get the shared table name
' tabname, the primary field lists get the shared field names, and the secondary combo gets every
' sheet of the active workbook except AVSheet. Both condition strings are reset to empty on each
' load. The field lists follow gCFOrderFields only when its count equals gCFAllFields. The active
' workbook name is stored in Cp last.
Partial Public Class Frm_CompareTB
    Inherits System.Windows.Forms.Form

    Private Sub Frm_CompareTB_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any exception ends the load and is shown, leaving later lists unfilled and Cp unset.
        Try
            Stylize(Me)
            cboJoinPriFiles.Items.Clear()
            cboJoinSecFiles.Items.Clear()
            cboAccuPri.Items.Clear()
            CompareTB_Cond = ""
            CompareTB_Cond_Consolidate = ""

            Dim ConvertTabname As String = tabname
            ' Removes every "$" and "'" anywhere in the name, so "'Sheet 1$'" shows as "Sheet 1".
            ConvertTabname = ConvertTabname.Replace("$", "")
            ConvertTabname = ConvertTabname.Replace("'", "")
            cboJoinPriFiles.Items.Add(ConvertTabname)
            cboJoinPriFiles.Focus()
            ' Selects the single item just added.
            cboJoinPriFiles.SelectedIndex = 0

            cboAccuPri.Text = tabname
            ' Strips enclosing quotes, then drops the last character, so "Sheet1$" becomes "Sheet1"
            ' and "'Sheet 1$'" becomes "Sheet 1"; an empty tabname throws here and the rest of the load is skipped.
            Dim AccuTabname As String = tabname.Trim("'"c)
            cboAccuPri.Items.Add(AccuTabname.Substring(0, AccuTabname.Length - 1))
            cboAccuPri.SelectedIndex = 0

            lstJoinPriFlds.Items.Clear()
            Dim L As Integer
            ' Both field lists receive the same items in the same order, which keeps their indexes
            ' aligned.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For L = 0 To gCFOrderFields.Count - 1
                    lstJoinPriFlds.Items.Add(gCFOrderFields(L))
                    lstAccuPriFlds.Items.Add(gCFOrderFields(L))
                Next
            Else
                For K = 0 To gCFAllFields.Count - 1
                    lstJoinPriFlds.Items.Add(gCFAllFields(K))
                    lstAccuPriFlds.Items.Add(gCFAllFields(K))
                Next
            End If

            ' The Excel Sheets collection is 1-based, so the loop runs from 1 to Count.
            For i = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                Dim ConvertTabnameJoin As String = Nothing
                ConvertTabnameJoin = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name.ToString
                ConvertTabnameJoin = ConvertTabnameJoin.Replace("$", "")
                ConvertTabnameJoin = ConvertTabnameJoin.Replace("'", "")
                cboJoinSecFiles.Items.Add(ConvertTabnameJoin)
            Next

            ' This matches against the cleaned names; if no item equals AVSheet, nothing is
            ' removed.
            cboJoinSecFiles.Items.Remove(AVSheet)

            ' Each field's selection mirrors the checkbox, and the list is then disabled so it
            ' cannot be changed here.
            For iCtr = 0 To lstAccuPriFlds.Items.Count - 1
                If chk_SelectAllPrimaryFields.Checked = True Then
                    lstAccuPriFlds.SetSelected(iCtr, True)
                Else
                    lstAccuPriFlds.SetSelected(iCtr, False)
                End If
            Next

            lstAccuPriFlds.Enabled = False
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
