Partial Public Class GlobalFunctions

#Region "Excel"

    ''' <summary>
    ''' Marks each selected cell; the progress bar is ended on both the normal and the error path.
    ''' </summary>
    Public Shared Sub Mnu_InsertCross_Click()
        Try
            GlobalVariable1.StartPrB()
            Dim NR As Integer
            Dim r, c As Integer
            Dim nrca As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim ncca As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            ' 1048576 is the full sheet height, meaning whole columns are selected, so the last
            ' row drops to the used range's last row.
            If nrca = 1048576 Then nrca = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            ' The active cell's row (not the selection's top row) and the selected row count
            ' decide whether the header is skipped.
            NR = Globals.ThisAddIn.Application.ActiveCell.Row
            For r = 1 To nrca
                For c = 1 To ncca
                    If r = 1 And NR = 1 AndAlso Globals.ThisAddIn.Application.Selection.Rows.Count > 1 Then
                        ' Raising r also advances the outer loop, so row 1 is never written and
                        ' row 2 is not visited twice.
                        r = r + 1
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Globals.ThisAddIn.Application.Selection.Cells(r, c).value = "O"
                            Globals.ThisAddIn.Application.Selection.Cells(r, c).font.Name = "Wingdings 2"
                            Globals.ThisAddIn.Application.Selection.Cells(r, c).Font.Color = -16776961  ' Set it to big and red.
                            Globals.ThisAddIn.Application.Selection.Cells(r, c).Font.Bold = True
                            Globals.ThisAddIn.Application.Selection.Cells(r, c).Font.size = 12
                        End With
                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Globals.ThisAddIn.Application.Selection.Cells(r, c).value = "O"
                            Globals.ThisAddIn.Application.Selection.Cells(r, c).font.Name = "Wingdings 2"
                            Globals.ThisAddIn.Application.Selection.Cells(r, c).Font.Color = -16776961  ' Set it to big and red.
                            Globals.ThisAddIn.Application.Selection.Cells(r, c).Font.Bold = True
                            Globals.ThisAddIn.Application.Selection.Cells(r, c).Font.size = 12
                        End With
                    End If
                Next
            Next
            GlobalVariable1.EndPrb()
        Catch ex As Exception
            GlobalVariable1.EndPrb()
        End Try
    End Sub

#End Region

End Class
