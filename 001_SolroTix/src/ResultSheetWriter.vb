Option Compare Text

''' <summary>
''' Writes a DataTable into a new worksheet of the active workbook (the grids of the result forms
''' go through ResultFormShared). Used by the Validate Domain / Email Ids and Compute &amp; Validate
''' dialogs.
''' </summary>
Friend Module ResultSheetWriter

    ''' <summary>
    ''' Adds a worksheet after the active sheet, names it baseName (made unique by
    ''' ListOfSheetNames, at most 31 characters) and returns it. The new sheet is the active sheet.
    ''' </summary>
    Friend Function AddResultSheet(ByVal baseName As String) As Object
        Dim app = Globals.ThisAddIn.Application
        Dim sheet As Object = app.ActiveWorkbook.Worksheets.Add(After:=app.ActiveSheet)
        Dim cleanName As String = baseName
        For Each ch As Char In ":\/?*[]"
            cleanName = cleanName.Replace(ch, "_"c)
        Next
        If cleanName.Length > 28 Then cleanName = cleanName.Substring(0, 28)
        If cleanName = "" Then cleanName = "Result"
        Try
            sheet.Name = ListOfSheetNames(cleanName)
        Catch ex As Exception
        End Try
        Return sheet
    End Function

    ''' <summary>Writes the column names in bold in row 1 and the rows below, then autofits.</summary>
    Friend Sub WriteTableToSheet(ByVal sheet As Object, ByVal table As DataTable)
        For c As Integer = 0 To table.Columns.Count - 1
            sheet.Cells(1, c + 1).Value = table.Columns(c).ColumnName
        Next
        For r As Integer = 0 To table.Rows.Count - 1
            For c As Integer = 0 To table.Columns.Count - 1
                Dim v As Object = table.Rows(r)(c)
                sheet.Cells(r + 2, c + 1).Value = If(v Is DBNull.Value, Nothing, v)
            Next
        Next
        Try
            sheet.Rows(1).Font.Bold = True
            sheet.Columns.AutoFit()
        Catch ex As Exception
        End Try
    End Sub

End Module
