''' <summary>
''' Fills the list with row 1 of the active worksheet, from column 1 to the last used column, and
''' stores the chosen item's index in listindex on confirm.
''' </summary>
Public Class FrmArrangeSelectColumn
    Private Sub FrmArrangeSelectColumn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Stylize(Me)

        Dim Max As Object
        ' Last used column number: a used range starting at column 2 and spanning 4 columns gives
        ' 2+4-1=5.
        Max = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1

        ListArrangeColumn.Items.Clear()
        Dim i As Object = Nothing
        ' Starts at column 1, so list index 0 is column 1.
        For i = 1 To Max
            ListArrangeColumn.Items.Add(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).value)

        Next '以上でLOOP終り
    End Sub

    Private Sub SelectColumn_Click(sender As Object, e As EventArgs) Handles SelectColumn.Click
        ' Stays -1 when nothing is selected.
        listindex = ListArrangeColumn.SelectedIndex
        Me.Dispose()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
End Class
