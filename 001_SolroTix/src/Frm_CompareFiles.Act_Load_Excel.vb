' Exports the rows of DataGridView2 into a new worksheet in the active Excel workbook through the
' add-in's Application object. The worksheet is added after the current sheet and is then reached
' through ActiveSheet. It is named from the first four characters of Wrkbk plus GFName, and that
' name is recorded in ShtNo and ShtNoDel. Row 1 holds the column names of cDs.Tables(0), and the
' grid data is pasted below it through the clipboard. When the grid is empty, Load_Excel_Sheet1
' adds a placeholder sheet instead. Either path closes the form.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

    Private Sub Act_Load_Excel()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Dim vsm As Object
        Dim vnr As Integer
        Dim vnc As Integer
        Dim colarr As ArrayList
        Dim dst As Object

        ' With no rows to export, the placeholder path runs and this method stops.
        If Me.DataGridView2.RowCount = 0 Then
            Load_Excel_Sheet1()
            Exit Sub
        End If

        ' The sheet is added after the current active sheet and becomes active itself, so each
        ' later ActiveSheet call refers to it.
        vsm = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

        Dim SheetFileName As String
        SheetFileName = GFName
        Try
            ' If Wrkbk has fewer than four characters, Substring throws. The sheet then keeps
            ' Excel's default name and is not added to ShtNo or ShtNoDel.
            Wrkbk = Wrkbk.Substring(0, 4)
            Globals.ThisAddIn.Application.ActiveSheet.Name = Wrkbk & "_" & SheetFileName
            ShtNo.Add(Wrkbk & "_" & SheetFileName)
            ShtNoDel.Add(Wrkbk & "_" & SheetFileName)
        Catch ex As Exception

        End Try

        ' The header names come from the DataSet's first table, not from the grid's header cells.
        For vnc = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, vnc + 1) = cDs.Tables(0).Columns(vnc).ToString
        Next
        Dim dc As DataGridViewColumn
        colarr = New ArrayList
        Try

            For Each dc In Me.DataGridView2.Columns
                ' Under Option Compare Text these comparisons ignore case, so a Tag of "C" or "n"
                ' also matches. The collected indexes are right-aligned at the end.
                If dc.Tag = "N" Or dc.Tag = "c" Or dc.Tag = "D" Then
                    colarr.Add(dc.Index)
                End If
            Next
        Catch ex As Exception

        End Try


        ' Grid cell (vnr, vnc) goes to Excel cell (vnr + 2, vnc + 1), leaving row 1 for headers.
        For vnr = 0 To Me.DataGridView2.Rows.Count - 1
            Dim vcv As String = Nothing
            For vnc = 0 To Me.DataGridView2.Columns.Count - 1
                Try
                    ' A cell whose Value is Nothing throws here, and the catch writes that value
                    ' as it stands.
                    vcv = Me.DataGridView2.Rows(vnr).Cells(vnc).Value.ToString

                    vcv = vcv.Replace(Chr(13), "")
                    ' Text containing a period goes through CDec. If that conversion fails, the
                    ' catch writes the original cell value.
                    If vcv.Contains(".") Then
                        Dim vvx As String
                        vvx = CDec(vcv)
                        Me.DataGridView2.Rows(vnr).Cells(vnc).Value = String.Format("{0:n}", vvx)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(vnr + 2, vnc + 1) = Me.DataGridView2.Rows(vnr).Cells(vnc).Value
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.cells(vnr + 2, vnc + 1) = Me.DataGridView2.Rows(vnr).Cells(vnc).Value
                    End If
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.cells(vnr + 2, vnc + 1) = Me.DataGridView2.Rows(vnr).Cells(vnc).Value
                End Try
            Next
        Next
        dst = Globals.ThisAddIn.Application.ActiveSheet
        Dim RngToInsert As Object
        Dim missing As Object = System.Reflection.Missing.Value
        RngToInsert = dst.Range("A1", missing)
        RngToInsert.EntireRow.Font.Bold = True
        ' The copy is taken without header text and with carriage returns removed, so rows are
        ' split by line feeds only. It is then pasted over the values written cell by cell above.
        Me.DataGridView2.SelectAll()
        Me.DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Dim DaTA As String = TryCast(DataGridView2.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
        DaTA = DaTA.Replace(Chr(13), "")
        Clipboard.SetText(DaTA, TextDataFormat.UnicodeText)

        ' The target starts at A2 and ends at the letter ConvertToLetter gives for ColumnCount, in
        ' row RowCount + 1. For example, 10 rows end in row 11.
        dst.Range("A2:" & ConvertToLetter(Me.DataGridView2.ColumnCount) & Me.DataGridView2.RowCount + 1, missing).Select()
        dst.Paste()
        Clipboard.Clear()
        releaseObject1(dst)
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        ' Selecting row 2 before FreezePanes keeps the header row fixed while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

        Try
            For vnc = 0 To colarr.Count - 1
                ' Grid column indexes start at zero and Excel columns start at one, hence the + 1.
                Globals.ThisAddIn.Application.ActiveSheet.columns(colarr(vnc) + 1).select
                Globals.ThisAddIn.Application.Selection.entirecolumn.select
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            Next
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
        Catch ex As Exception

        End Try

        Me.Close()
        EnableDisableMenuAfterExcelView()
    End Sub
    ''' <summary>
    ''' Releases the COM reference held by the caller's variable. The Finally block forces a garbage
    ''' collection whether or not the release throws.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub Load_Excel_Sheet1()
        Dim frmNvg As New FrmNavigate
        With frmNvg
            ' The check reads the grid of a newly created FrmNavigate, not DataGridView2.
            If frmNvg.DataGridView1.RowCount = 0 Then
                Dim vsm As Object

                vsm = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

                Dim vFileName As String
                vFileName = GFName
                Try
                    Wrkbk = Wrkbk.Substring(0, 4)
                    ' SheetFileName is not declared in this method, so this assignment sets the
                    ' outer member rather than a local.
                    SheetFileName = Wrkbk & "_" & vFileName
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
                    ShtNo.Add(SheetFileName)
                    ShtNoDel.Add(SheetFileName)
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Select()
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.Font.Bold = True
                ' FormulaR1C1 here holds plain text, so the cell shows the message itself.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            End If
        End With
        ' The navigation form is disposed and the cursor reset even when no placeholder sheet was
        ' added.
        Me.Close()
        frmNvg.Hide()
        frmNvg.Dispose()
        frmNvg = Nothing
        Me.Cursor = Cursors.Default
    End Sub

End Class
