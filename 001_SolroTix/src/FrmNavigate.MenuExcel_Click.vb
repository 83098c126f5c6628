' Copies the rows shown in DataGridView1 into a new worksheet placed after the active sheet, then
' names, formats and trims that sheet. The sheet name comes from GlobalVariable1.ListOfSheetNames,
' keyed by GFName, or for GSTR2Matching by a key chosen from gReintFld. The header row is taken
' from the grid's own column names or from GlobalVariable1.cDs.Tables(0), with a layout that
' depends on GFName. Data is written cell by cell and then pasted again from the clipboard.
' Amount, sum and percentage columns are styled, and for Classify the count or percentage columns
' are deleted. Option Compare Text makes every "=" string test here case-insensitive.
Option Compare Text
Imports System.Reflection
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Threading
Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

    Private Sub MenuExcel_Click(sender As Object, e As EventArgs) Handles MenuExcel.Click

        ' Alerts and screen redraw stay off for the whole export and are switched back on only at
        ' the end of the export branch.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' An empty grid produces only a message, and no sheet is added.
        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            Call GlobalVariable1.STartProgressBar()
            Dim co_worksheet As Object
            ' The first argument of Worksheets.Add is Before and the second is After, so the new
            ' sheet goes right after the current active sheet. Excel activates the added sheet, so
            ' every later ActiveSheet call below works on it.
            co_worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            Dim vname As String
            vname = GlobalVariable1.GFName
            Dim newsheetname As String
            Dim sheetname As String

            Try


                ' Turns the chosen GSTR2 report description into a sheet-name key, for example
                ' "Purchases Not In GSTR 2" becomes "Avl_In_Sec_Not_In_Pri". A description that
                ' matches none of these leaves the key as "GSTR2Matching".
                If vname = "GSTR2Matching" Then
                    If GlobalVariable1.gReintFld = "Purchases matching fully with GSTR2" Then
                        vname = "Fully_Matched"
                    ElseIf GlobalVariable1.gReintFld = "Purchases not available in GSTR2" Then
                        vname = "Only_In_Primary"
                    ElseIf GlobalVariable1.gReintFld = "Purchases available in GSTR2 not available in purchases" Then
                        vname = "Only_In_Secondary"

                    ElseIf GlobalVariable1.gReintFld = "Purchases Only In GSTR 2" Then
                        vname = "Avl_In_Pri_Not_In_Sec"
                    ElseIf GlobalVariable1.gReintFld = "Purchases Not In GSTR 2" Then
                        vname = "Avl_In_Sec_Not_In_Pri"

                    ElseIf GlobalVariable1.gReintFld = "GSTIN Null In Primary" Then
                        vname = "GSTIN_Null_Primary"
                    ElseIf GlobalVariable1.gReintFld = "GSTIN Null In Secondary" Then
                        vname = "GSTIN_Null_Secondary"

                    ElseIf GlobalVariable1.gReintFld = "Consolidate Matching" Then
                        vname = "Consolidated"

                    End If

                    ' Any exception while looking up or applying the name lands in the Catch
                    ' below, which only ends the progress bar. The export then carries on under
                    ' whatever name the sheet already has.
                    newsheetname = GlobalVariable1.ListOfSheetNames(vname)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = newsheetname


                Else
                    sheetname = GlobalVariable1.ListOfSheetNames(vname)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                End If

            Catch

                GlobalVariable1.EndProgressBar()

            End Try
            ' Total and Count outputs take their headers from the grid's column Names rather than
            ' from the dataset.
            If GlobalVariable1.GFName = "Total" Or GlobalVariable1.GFName = "Count" Then
                For i = 0 To DataGridView1.Columns.Count - 1

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = DataGridView1.Columns(i).Name
                Next
            ElseIf GlobalVariable1.GFName = "ValidateDuplicates" Then
                Dim ind As Integer
                Dim index As Integer
                ind = 0
                ' Each dataset column i is written one place to the right, at sheet column i+2,
                ' and the last column would overflow, so it is skipped. That last column then
                ' fills A1. With 4 columns C0..C3 this gives B1=C0, C1=C1, D1=C2 and A1=C3.
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    index = 0

                    ind = (GlobalVariable1.cDs.Tables(0).Columns.Count)
                    index = i + 2
                    If index > GlobalVariable1.cDs.Tables(0).Columns.Count Then

                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, index) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                    End If

                Next
                ' ind holds the dataset column count after the loop, so ind-1 is the last column.
                ' An empty table would make this index -1.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1) = GlobalVariable1.cDs.Tables(0).Columns(ind - 1).ToString
            ElseIf GlobalVariable1.GFName = "ValidateExistence" Then
                Dim ind As Integer
                Dim index As Integer
                ind = 0

                ' Same one-place shift as the duplicate check. With 4 columns it writes B1=C0,
                ' C1=C1, D1=C2.
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    index = 0

                    ind = (GlobalVariable1.cDs.Tables(0).Columns.Count)
                    index = i + 2
                    If index > GlobalVariable1.cDs.Tables(0).Columns.Count Then

                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, index) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                    End If

                Next
                ' A1 gets the second-to-last dataset column. The header in column ind is then
                ' overwritten with "Remarks", so in the 4-column example D1 becomes "Remarks" and
                ' C3 is never written.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1) = GlobalVariable1.cDs.Tables(0).Columns(ind - 2).ToString
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, ind) = "Remarks"


            ElseIf GlobalVariable1.GFName = "Classify" Then
                Try
                    ' The first pass writes every header except "CountOf" columns, packing them
                    ' from column 1 with no gaps.
                    If GlobalVariable1.OnlyCount = "False" Then
                        Dim sind As Integer = 1

                        For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                            Dim scName As String
                            scName = GlobalVariable1.cDs.Tables(0).Columns(i).ToString

                            If scName.Contains("CountOf") Then
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(1, sind) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString

                                sind = sind + 1
                            End If

                        Next
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' The second pass also starts at column 1 and skips "%_" and "PercentageOf"
                    ' headers, overwriting what the first pass wrote. Cells beyond its last header
                    ' keep the first pass's text. Errors in either pass are swallowed.
                    If GlobalVariable1.OnlyPercentage = "False" Then
                        Dim sind As Integer = 1

                        For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                            Dim scName As String
                            scName = GlobalVariable1.cDs.Tables(0).Columns(i).ToString

                            If scName.Contains("%_") Or scName.Contains("PercentageOf") Then
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(1, sind) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString

                                sind = sind + 1
                            End If

                        Next
                    End If

                Catch ex As Exception

                End Try


            Else


                ' Default layout: the dataset column names go into row 1 in their dataset order.
                For i = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = GlobalVariable1.cDs.Tables(0).Columns(i).ToString

                    Dim name As String = GlobalVariable1.cDs.Tables(0).Columns(i).ToString
                Next
            End If

            ' Holds the zero-based grid indexes of columns tagged "N", "c" or "D". They are used
            ' later, plus one, as sheet column numbers for right alignment.
            Dim indexofAmt As List(Of Object) = New List(Of Object)
            Try
                For Each column As DataGridViewColumn In DataGridView1.Columns
                    If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                        indexofAmt.Add(column.Index)
                    End If
                Next
            Catch ex As Exception
                GlobalVariable1.EndProgressBar()
            End Try


            ' Data starts at sheet row 2, under the header row.
            For i = 0 To DataGridView1.Rows.Count - 1
                Dim vl As String = Nothing

                For j = 0 To DataGridView1.Columns.Count - 1
                    Try

                        ' A cell whose Value is Nothing throws here, and the Catch then writes the
                        ' raw value.
                        vl = DataGridView1.Rows(i).Cells(j).Value.ToString

                        vl = vl.Replace(vbCr, "")
                        ' Text containing a dot is parsed as Decimal and reformatted with "{0:n}",
                        ' that is culture thousands separators and two decimals, for example
                        ' "1234.5" becomes "1,234.50" under en-US. The formatted text is stored
                        ' back into the grid too, so the clipboard copy below carries it. Text
                        ' that is not a decimal fails CDec, and the Catch writes the value
                        ' unchanged.
                        If vl.Contains(".") Then

                            Dim sd1 As Decimal = CDec(vl)
                            DataGridView1.Rows(i).Cells(j).Value = String.Format("{0:n}", sd1)

                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView1.Rows(i).Cells(j).Value
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView1.Rows(i).Cells(j).Value

                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = DataGridView1.Rows(i).Cells(j).Value

                    End Try
                Next
            Next

            Try
                ' Unmerges every cell on the sheet so the later paste and column selections are
                ' not blocked by merged areas. Failures are ignored.
                Globals.ThisAddIn.Application.Cells.Select()
                Globals.ThisAddIn.Application.Selection.UnMerge()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()

            Catch ex As Exception

            End Try
            Dim objApp As Object
            Dim oSheet As Object
            oSheet = Globals.ThisAddIn.Application.ActiveSheet

            Dim misValue As Object = Missing.Value
            objApp = oSheet

            With objApp.Range("A1", misValue).EntireRow.Font
                .Bold = True
            End With
            ' Copies all grid cells without headers as tab-separated Unicode text. Removing CR
            ' leaves rows separated by LF only, and carriage returns inside cells are dropped too.
            DataGridView1.SelectAll()
            DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            Dim st As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)

            st = st.Replace(vbCr, "")

            Clipboard.SetText(st, TextDataFormat.UnicodeText)
            ' The paste target starts at A2 and ends at the column ConvertToLetter gives for the
            ' column count, on row RowCount+1. For 3 columns and 10 rows that is A2 to C11. The
            ' paste overwrites the values written cell by cell above.
            objApp.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, misValue).Select()
            ' Blocks the UI thread for five seconds before pasting.
            Thread.Sleep(5000)

            objApp.Paste()

            Clipboard.Clear()
            objApp = Nothing

            ' ActiveSheet is read fresh from Application on every later line, so the formatting
            ' below does not depend on oSheet.
            releaseObject1(oSheet)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            ' Selecting row 2 before setting FreezePanes freezes the header row above it.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Try
                ' Right-aligns each tagged amount column. Grid index 0 is sheet column 1.
                For index = 0 To indexofAmt.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(indexofAmt(index) + 1).select
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

            Catch ex As Exception

            End Try


            Try

                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim am As String = Nothing
                Dim ak As Integer = 50
                Dim bm As Object
                ' Scans header cells from column 50 down to column 1, so only the first 50 columns
                ' are checked. An empty header leaves am as Nothing, so Contains throws, the inner
                ' Catch swallows it and the scan moves on.
                Do
                    bm = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ak)
                    am = bm.Value
                    Try
                        ' Headers containing "Perc", "%_" or "Sum" get the "Comma" style on their
                        ' whole column. REMOVEALPHA's result from the cell address is used as the
                        ' Columns key.
                        If am.Contains("Perc") Or am.Contains("%_") Then
                            bm = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ak)

                            bm.Select()

                            Dim bb As Object

                            bb = Globals.ThisAddIn.Application.Selection.Address

                            bb = GlobalVariable1.REMOVEALPHA(bb)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & bb & "").EntireColumn.Select()

                            Globals.ThisAddIn.Application.Selection.Style = "Comma"


                        ElseIf am.Contains("Sum") Then

                            bm = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ak)

                            bm.Select()

                            Dim bb As Object

                            bb = Globals.ThisAddIn.Application.Selection.Address

                            bb = GlobalVariable1.REMOVEALPHA(bb)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & bb & "").EntireColumn.Select()

                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If


                    Catch ex As Exception

                    End Try

                    ak = ak - 1
                Loop Until ak < 1
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Globals.ThisAddIn.Application.ScreenUpdating = True

            Catch ex As Exception

            End Try

            Try
                ' Classify cleanup walks right to left from column 20, so deleting a column never
                ' shifts a column still waiting to be checked. Any exception stops the rest of the
                ' cleanup.
                If GlobalVariable1.GFName = "Classify" Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    If GlobalVariable1.OnlyPercentage = "False" Then
                        Dim ak As Integer = 20
                        Dim am As String = Nothing
                        Dim bm As Object
                        Do
                            bm = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ak)
                            am = bm.Value
                            ' Under Option Compare Text, comparing a string with Nothing is also
                            ' true for "". So a column with a blank header but a value in row 2 is
                            ' deleted as well.
                            If am = Nothing Then
                                bm = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, ak)
                                If bm.Value <> Nothing Then
                                    bm = Globals.ThisAddIn.Application.ActiveSheet.Columns(ak)


                                    bm.Select()

                                    Globals.ThisAddIn.Application.Selection.Delete()

                                End If

                            Else
                                ' When percentages are not the only output, percentage columns are
                                ' removed from the sheet.
                                If am.Contains("%_") Then
                                    bm = Globals.ThisAddIn.Application.ActiveSheet.Columns(ak)


                                    bm.Select()

                                    Globals.ThisAddIn.Application.Selection.Delete()
                                ElseIf am.Contains("PercentageOf") Then
                                    bm = Globals.ThisAddIn.Application.ActiveSheet.Columns(ak)


                                    bm.Select()

                                    Globals.ThisAddIn.Application.Selection.Delete()
                                End If


                            End If


                            ak = ak - 1
                        Loop Until ak < 1
                    End If
                    If GlobalVariable1.OnlyCount = "False" Then
                        Dim ak As Integer = 20
                        Dim am As String = Nothing
                        Dim bm As Object
                        Do
                            bm = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ak)
                            am = bm.Value
                            If am = Nothing Then
                                bm = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, ak)
                                If bm.Value <> Nothing Then
                                    bm = Globals.ThisAddIn.Application.ActiveSheet.Columns(ak)


                                    bm.Select()

                                    Globals.ThisAddIn.Application.Selection.Delete()

                                End If
                            Else
                                ' When counts are not the only output, "CountOf" columns are
                                ' removed.
                                If am.Contains("CountOf") Then
                                    bm = Globals.ThisAddIn.Application.ActiveSheet.Columns(ak)


                                    bm.Select()

                                    Globals.ThisAddIn.Application.Selection.Delete()
                                End If
                            End If


                            ak = ak - 1
                        Loop Until ak < 1
                    End If

                End If
                Globals.ThisAddIn.Application.Cells(1, 1).Select()

            Catch ex As Exception

            End Try

            GlobalVariable1.EndProgressBar()
            ' Close does not end this method, so the remaining lines still run. They record the
            ' new sheet's name in SecondarySheetName, restore alerts and redraw, and update the
            ' menus.
            Me.Close()
            GlobalVariable1.SecondarySheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Me.Close()
            Call GlobalVariable1.EnableDisableMenuAfterExcelView()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End If

    End Sub


End Class
