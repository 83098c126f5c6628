Option Compare Text

''' <summary>
''' Writes result tables into new worksheets of the active workbook. Shared by the result forms and
''' dialogs added for issue 7 (ExportToExcel of the result forms, the validate and compute dialogs).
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

    ''' <summary>
    ''' The rows the grid shows (its bound view when it has one, else its cells), with the visible
    ''' columns under their header text.
    ''' </summary>
    Friend Function GridToTable(ByVal grid As DataGridView) As DataTable
        Dim table As New DataTable
        Dim cols As New List(Of DataGridViewColumn)
        For Each col As DataGridViewColumn In grid.Columns
            If col.Visible AndAlso Not TypeOf col Is DataGridViewCheckBoxColumn AndAlso Not TypeOf col Is DataGridViewButtonColumn Then
                cols.Add(col)
                Dim header As String = If(col.HeaderText = "", col.Name, col.HeaderText)
                Dim name As String = header
                Dim n As Integer = 1
                While table.Columns.Contains(name)
                    n += 1
                    name = header & "_" & n
                End While
                table.Columns.Add(name, GetType(Object))
            End If
        Next
        For Each row As DataGridViewRow In grid.Rows
            If row.IsNewRow Then Continue For
            Dim values(cols.Count - 1) As Object
            For i As Integer = 0 To cols.Count - 1
                values(i) = row.Cells(cols(i).Index).Value
            Next
            table.Rows.Add(values)
        Next
        Return table
    End Function

    ''' <summary>
    ''' ExportToExcel of the tabbed result forms: every grid that has rows goes to a sheet of its
    ''' own, named after its tab page, and the sheet names are added to AryClassifyFld and
    ''' AryClassifyDel, which the callers use to copy the sheets to a new workbook and to delete
    ''' them from the source workbook. Then the form is closed.
    ''' </summary>
    Friend Sub ExportGridsToSheets(ByVal frm As Form, ByVal prefix As String)
        Dim app = Globals.ThisAddIn.Application
        app.DisplayAlerts = False
        app.ScreenUpdating = False
        Try
            For Each grid As DataGridView In FindGrids(frm)
                If grid.Rows.Count = 0 Then Continue For
                Dim caption As String = If(TypeOf grid.Parent Is TabPage, grid.Parent.Text, grid.Name)
                Dim sheet As Object = AddResultSheet(prefix & caption)
                WriteTableToSheet(sheet, GridToTable(grid))
                Try
                    sheet.Tab.ColorIndex = 33
                Catch ex As Exception
                End Try
                AryClassifyFld.Add(sheet.Name)
                AryClassifyDel.Add(sheet.Name)
            Next
        Catch ex As Exception
        End Try
        app.ScreenUpdating = True
        frm.Close()
        Try
            EnableDisableMenuAfterExcelView()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The form's grids in tab order (tab pages first, in page order).</summary>
    Friend Function FindGrids(ByVal parent As Control) As List(Of DataGridView)
        Dim found As New List(Of DataGridView)
        For Each child As Control In parent.Controls
            If TypeOf child Is DataGridView Then
                found.Add(DirectCast(child, DataGridView))
            Else
                found.AddRange(FindGrids(child))
            End If
        Next
        Return found
    End Function

End Module
