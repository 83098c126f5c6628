' Lets the user pick one field from gCFStr to group by and any fields from gCFNum to summarise,
' after stripping every character but letters, digits and underscores from each name. OK writes
' the choices to ConsolidateAppendStr and ConsolidateAppendNum and Cancel leaves them empty. The
' shared functions work on the active Excel sheet: they delete blank rows or columns, or clean the
' header names in row 1 with the same pattern, and always return 0.
Option Compare Text

Public Class Frm_AppendFiles_Consolidate

    Private Sub Frm_AppendFiles_Consolidate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reset first, so closing with Cancel leaves no group field and no summary fields from an
        ' earlier use.
        ConsolidateAppendStr = Nothing
        ConsolidateAppendNum.Clear()

        Try
            Cbo_GroupByFld.Items.Clear()

            For iGCF = 0 To gCFStr.Count - 1

                Dim GroupField As String = gCFStr.Item(iGCF).ToString
                Try
                    ' For example, "Sales Amt (%)" becomes "SalesAmt", which matches the cleaned
                    ' headers HarmoniseColumnName writes.
                    GroupField = System.Text.RegularExpressions.Regex.Replace(GroupField, "[^A-Za-z0-9_]", "")
                Catch ex As Exception
                End Try
                Cbo_GroupByFld.Items.Add(GroupField)
            Next

            ' If gCFStr is empty this throws; the Catch leaves the combo with no selection, and OK
            ' then keeps ConsolidateAppendStr as Nothing.
            Cbo_GroupByFld.SelectedIndex = 0

        Catch ex As Exception

        End Try
        Try
            Chlb_SummaryFld.Items.Clear()


            For iGCF = 0 To gCFNum.Count - 1

                Dim SummaryField As String = gCFNum.Item(iGCF).ToString
                Try
                    SummaryField = System.Text.RegularExpressions.Regex.Replace(SummaryField, "[^A-Za-z0-9_]", "")
                Catch ex As Exception
                End Try
                Chlb_SummaryFld.Items.Add(SummaryField)
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks or unchecks every summary field to match the Select All box.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            For i = 0 To Chlb_SummaryFld.Items.Count - 1
                Chlb_SummaryFld.SetItemCheckState(i, CheckState.Checked)
            Next
        ElseIf Chk_SelectAll.Checked = False Then
            For i = 0 To Chlb_SummaryFld.Items.Count - 1
                Chlb_SummaryFld.SetItemCheckState(i, CheckState.Unchecked)
            Next
        End If
    End Sub

    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click
        If Cbo_GroupByFld.SelectedItem IsNot Nothing Then ConsolidateAppendStr = Cbo_GroupByFld.SelectedItem.ToString

        ' Clear before adding, so only the items checked now are kept.
        ConsolidateAppendNum.Clear()

        For i = 0 To Chlb_SummaryFld.CheckedItems.Count - 1
            ConsolidateAppendNum.Add(Chlb_SummaryFld.CheckedItems.Item(i).ToString)
        Next

        Me.Close()

    End Sub

    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        Me.Close()
    End Sub

    Public Shared Function RemoveEmptyRows()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            Dim Rows As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            ' Loops from the last used row up to row 1, so a deletion never shifts a row not yet
            ' visited. If the used range starts at row 3 and has 5 rows, r runs from 7 down to 1.
            For r As Long = Rows + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row - 1 To 1 Step -1
                ' CountA of 0 means no cell in the row holds a value.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(r)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(r).EntireRow.Delete
                End If
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Catch ex As Exception

        End Try
        Return 0
    End Function

    Public Shared Function RemoveEmptyColumns()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            Dim Columns As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' Loops right to left for the same reason as the row loop, so a deletion never shifts
            ' an unvisited column.
            For c As Long = Columns + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column - 1 To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(c)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(c).EntireColumn.Delete()
                End If
            Next
            ' Shows all rows again if a filter is on.
            If Globals.ThisAddIn.Application.ActiveSheet.AutoFilter IsNot Nothing AndAlso Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.FilterMode Then Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.ShowAllData()
            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Catch ex As Exception

        End Try
        Return 0
    End Function

    Public Shared Function HarmoniseColumnName()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            Dim lastCol As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count

            For c As Long = 0 To lastCol - 1
                ' Reads each header in row 1. The Cells index is 1-based, so it uses c + 1.
                Dim ColStr As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, c + 1).value
                ' VB treats Nothing as an empty string in this comparison, so blank headers are
                ' left alone.
                If ColStr <> Nothing Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, c + 1).value = System.Text.RegularExpressions.Regex.Replace(ColStr, "[^A-Za-z0-9_]", "")
                End If
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Catch ex As Exception

        End Try

        Return 0
    End Function

End Class
