' Elimina de la hoja activa las columnas del rango usado cuyo único valor es el encabezado de la
' fila 1.
Partial Public Class Frm_TCAAT_Sparklines
    Inherits Form

    Private Sub EmpCol()

        Try
            'Borra columnas vacias
            Dim i As Long
            ' Se recorre de derecha a izquierda para que borrar una columna no desplace las que
            ' faltan por revisar.
            For i = CLng(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1) To CLng(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column) Step -1
                If (Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 1) Then
                    ' CountA igual a 1 con la fila 1 ocupada indica que solo hay encabezado; una
                    ' columna totalmente vacía (CountA 0) no se borra.
                    If (Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value IsNot Nothing) Then Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()

                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
