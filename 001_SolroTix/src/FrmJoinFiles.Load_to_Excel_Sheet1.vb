' Copies the rows of the first table in cDs into a new Excel worksheet and then formats that sheet
' for reading. The table is bound to the grid of a FrmNavigate form that is never shown; the grid
' turns the rows into tab-separated text on the clipboard, which is pasted below a header row
' written from the table's column names. Column tags on the grid and keywords in the header text
' decide which columns are right-aligned and which number format or style they get. The new
' sheet's name is added to the shared temp_sheetnames list, and this form closes only when every
' step succeeds.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form


    Private Sub Load_to_Excel_Sheet1()
        ' FrmN is only used for its grid's clipboard conversion, and it is disposed in Finally on
        ' every path.
        Dim FrmN As New FrmNavigate, frmNavRef = FrmN
        Try
            ' With zero rows the grid stays unbound, so the RowCount check below stops the export.
            If cDs.Tables(0).Rows.Count = 0 Then
            Else
                FrmN.DataGridView1.DataSource = cDs.Tables(0)
            End If

            If FrmN.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Exit Try skips all later steps, including closing this form. FrmN is disposed in Finally.
                Exit Try
            End If

            Dim xlNewSheet As Object
            ' The second argument of Worksheets.Add is After, so the new sheet goes right after
            ' the current sheet and becomes the active sheet; every later ActiveSheet call
            ' therefore works on the new sheet.
            xlNewSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name), , )

            ''ONLY CHANGED/ADDED TO CATER FOR WS OF THE SAME NAME ALREADY EXISTS [07Jan2014]...
            Try
                ' Excel refuses a name that another sheet already uses. The fallback adds the
                ' current millisecond, 0 to 999, giving names such as JoinFiles_OnlyPrimary_417;
                ' if that name also clashes, the outer Catch shows the error.
                Globals.ThisAddIn.Application.ActiveSheet.Name = "JoinFiles_OnlyPrimary"
            Catch
                Globals.ThisAddIn.Application.ActiveSheet.Name = "JoinFiles_OnlyPrimary_" & Now.Millisecond
            End Try


            For icol = 0 To cDs.Tables(0).Columns.Count - 1
                ' Excel cells are 1-based, so table column 0 is written to cell (1, 1) and becomes
                ' the header row.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, icol + 1) = cDs.Tables(0).Columns(icol).ToString
            Next icol


            '*********************************************************************
            ' TO ALIGN NUMBERS TO THE RIGHT..BASED ON T:N:C TAGS...
            Dim myal_Right As New ArrayList
            Try
                For Each dgvCol As DataGridViewColumn In FrmN.DataGridView1.Columns
                    ' Under Option Compare Text these tag comparisons ignore case, so "c" also
                    ' matches "C". The stored indexes are zero-based grid indexes and get +1 when
                    ' they are used as sheet columns.
                    If dgvCol.Tag = "N" Or dgvCol.Tag = "c" Or dgvCol.Tag = "D" Then
                        myal_Right.Add(dgvCol.Index)
                    End If
                Next
            Catch ex As Exception

            End Try
            '*********************************************************************


            Dim xlSheet As Object
            xlSheet = Globals.ThisAddIn.Application.ActiveSheet
            Dim misValue As Object
            misValue = System.Reflection.Missing.Value
            Dim oSheet As Object = xlSheet
            ' Passing Missing as the second corner makes the range just A1, and EntireRow bolds
            ' the whole header row.
            oSheet.Range("A1", misValue).EntireRow.Font.Bold = True

            'CHANGE[30Jun2017]...
            FrmN.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            FrmN.DataGridView1.SelectAll()
            Dim data As String = TryCast(FrmN.DataGridView1.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
            ' This replaces whatever the user had on the clipboard, and it is cleared after the
            ' paste.
            Clipboard.SetText(data, TextDataFormat.UnicodeText)
            ' The target starts at A2, below the headers, and ends at row RowCount + 1; for
            ' example, 10 grid rows fill rows 2 to 11.
            oSheet.Range("A2:" & ConvertToLetter(FrmN.DataGridView1.ColumnCount) & FrmN.DataGridView1.RowCount + 1, misValue).Select()

            oSheet.Paste()
            Clipboard.Clear()
            oSheet = Nothing

            ' The sheet's actual name is recorded, including any millisecond suffix.
            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)

            releaseObject1(xlSheet)

            ''' GROUP TAB COLORS & SIZE TABS...
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            ' Row 2 is selected first so the freeze falls above it, which keeps the header row in
            ' view while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()


            '** ALIGN NUM COLUMNS TO THE RIGHT...

            Try

                For idr = 0 To myal_Right.Count - 1
                    ' Grid columns follow the table's column order, which is also the layout of
                    ' the pasted data, so index + 1 is the matching sheet column.
                    Globals.ThisAddIn.Application.ActiveSheet.columns(myal_Right(idr) + 1).select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Next

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()


            Catch ex As Exception

            End Try
            '***********************************************************************
            '***********************************************************************
            'RIGHT ALIGN ANY COLUMNS WITH CR, DR, INIT, EXP OR SUM...

            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                ' Screen updating stays off through the many Select calls below; it is turned back
                ' on in Finally on every path.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim mycol As String = Nothing
                ' Only the first 50 header cells are checked. Any column beyond 50 keeps the left
                ' alignment set earlier.
                For icol = 50 To 1 Step -1
                    ' For an empty header cell, mycol is Nothing and Contains throws. The inner
                    ' Catch then skips that column.
                    mycol = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, icol).Value
                    Try
                        ' String.Contains is case-sensitive whatever Option Compare says. Because
                        ' branch order matters, "Debit Cnt" takes this branch and gets General,
                        ' while "Debit Amount" falls to the Debit/Credit branch and gets the Comma
                        ' style.
                        If mycol.Contains("Debit") And mycol.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, icol).Select
                            ' The header cell's address, such as $D$1, goes through REMOVEALPHA,
                            ' and the result is used as the argument to Columns below.
                            Dim q As Object = Globals.ThisAddIn.Application.Selection.Address
                            q = REMOVEALPHA(q)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & q & "").EntireColumn.Select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf mycol.Contains("Credit") And mycol.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, icol).Select
                            Dim q As Object = Globals.ThisAddIn.Application.Selection.Address
                            q = REMOVEALPHA(q)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & q & "").EntireColumn.Select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                        ElseIf mycol.Contains("Debit") Or mycol.Contains("Credit") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, icol).Select
                            Dim q As Object = Globals.ThisAddIn.Application.Selection.Address
                            q = REMOVEALPHA(q)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & q & "").EntireColumn.Select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf mycol.Contains("Expenditure") And mycol.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, icol).Select
                            Dim q As Object = Globals.ThisAddIn.Application.Selection.Address
                            q = REMOVEALPHA(q)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & q & "").EntireColumn.Select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf mycol.Contains("Expenditure") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, icol).Select
                            Dim q As Object = Globals.ThisAddIn.Application.Selection.Address
                            q = REMOVEALPHA(q)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & q & "").EntireColumn.Select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf mycol.Contains("Sum") Or mycol.Contains("Total") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, icol).Select
                            Dim q As Object = Globals.ThisAddIn.Application.Selection.Address
                            q = REMOVEALPHA(q)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & q & "").EntireColumn.Select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If

                    Catch ex As Exception

                    End Try
                Next
                'REDIR THE CURSOR BACK TO A1...
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Catch ex As Exception

            End Try
            ' These lines override, for row 1 only, the left alignment given to the used range
            ' earlier, so headers end up centred above their columns.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

            ' Autofit runs again because the Comma style can widen the displayed numbers.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            ' This form closes only when the export reaches this point; after an error it stays
            ' open behind the message box.
            Me.Close()

            FrmN.Hide()
            FrmN.Dispose()
            frmNavRef = Nothing

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' Any error not caught by the inner blocks ends the export here, and the sheet may be
            ' left part-filled.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This runs after Exit Try and after errors too, so Excel never stays with screen
            ' updating off.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            FrmN.Dispose()
        End Try
    End Sub


End Class
