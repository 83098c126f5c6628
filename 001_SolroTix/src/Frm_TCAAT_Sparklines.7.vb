Partial Public Class Frm_TCAAT_Sparklines
    Inherits Form

    Private Sub EmpCol()

        Try
            'Borra columnas vacias
            Dim i As Long
            ' Counting down keeps deletions from shifting columns not yet visited.
            For i = CLng(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count) To 1 Step -1
                ' Only columns with exactly one filled cell qualify; fully empty columns are
                ' kept.
                If (Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 1) Then
                    If (Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value IsNot DBNull.Value) Then Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()

                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
