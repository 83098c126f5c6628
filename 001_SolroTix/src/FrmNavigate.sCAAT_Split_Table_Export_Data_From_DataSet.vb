' Exports the first table of a DataSet to a new sheet in the active Excel workbook. The table is
' bound to DataGridView1, and each grid column is tagged as text, number or date from its value
' type. Headers are written to row 1, and the rows are pasted below them as clipboard text from
' the grid. The sheet is then formatted: bold centred header, frozen top row, autofit widths, and
' right-aligned number and date columns. Two grid helpers follow: one turns blank cells into zero,
' the other removes rows whose every cell is Nothing. Option Compare Text makes every string
' comparison here case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class FrmNavigate
    Inherits Form

#Region "Export Data"

#Region "Export Data AutoFilter"

#Region "Export Data AutoFilter Drill Down dataset"
    ''' <summary>
    ''' Returns at once when table 0 has no rows. Any error raised outside the inner handlers is
    ''' swallowed by the outermost Catch.
    ''' </summary>
    Public Sub sCAAT_Split_Table_Export_Data_From_DataSet(ByVal DrillDataSet1 As DataSet, ByVal FileName As String)
        Try
            Dim mycol As Integer
            Dim mysheet As String
            Dim iRecord As Integer = 0
            iRecord = DrillDataSet1.Tables(0).Rows.Count
            ' Exiting here happens before ScreenUpdating or the progress bar are touched, so an
            ' empty table leaves Excel unchanged.
            If iRecord < 1 Then Exit Sub

            mysheet = Nothing
            ' If the lookup throws, mysheet stays Nothing; the rename below is guarded by its own
            ' Try.
            Try
                mysheet = ListOfSheetNames(FileName)
            Catch ex As Exception
            End Try

            Globals.ThisAddIn.Application.ScreenUpdating = False

            StartPrB()

            Try
                DataGridView1.DataSource = DrillDataSet1.Tables(0).DefaultView

                Try
                    For Each col In DataGridView1.Columns

                        ' Every grid column type, check box columns included, exposes ValueType.
                        Dim z As String = CType(col, DataGridViewColumn).ValueType.FullName

                        ' Under Option Compare Text these tests ignore case, so a type name "s" or
                        ' "C" also matches. A column whose type appears in none of the lists, such
                        ' as System.Guid, keeps its previous Tag.
                        If z = "S" _
                        Or z = "System.String" _
                        Or z = "System.Boolean" _
                        Or z = "System.Byte" _
                        Or z = "System.Char" _
                        Then

                            col.tag = "S"

                        ElseIf z = "N" _
                        Or z = "c" _
                        Or z = "System.Decimal" _
                        Or z = "System.Double" _
                        Or z = "System.Int16" _
                        Or z = "System.Int32" _
                        Or z = "System.Int64" _
                        Or z = "System.SByte" _
                        Or z = "System.Single" _
                        Or z = "System.UInt16" _
                        Or z = "System.UInt32" _
                        Or z = "System.UInt64" _
                        Then

                            ' Numeric columns get "c", not "N". The later alignment test accepts
                            ' either.
                            col.tag = "c"

                        ElseIf z = "D" _
                        Or z = "System.DateTime" _
                        Or z = "System.TimeSpan" _
                        Then

                            col.tag = "D"

                        End If

                    Next

                    ' The call sits inside the same Try as the tagging loop, so an exception while
                    ' tagging skips it.
                    DateSettings("dd' 'MMM' 'yyyy")

                Catch ex As Exception

                End Try

                Try
                    ' If no sheet can be added after sheet AVSheet, the fallback adds one with no
                    ' position. In both cases the new sheet becomes the active sheet, which every
                    ' later ActiveSheet call relies on.
                    Dim newSheet As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets().Add(After:=objWorkBook.Sheets(AVSheet))
                Catch ex As Exception
                    Dim addedSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                End Try

                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = mysheet
                Catch ex As Exception
                End Try

                For mycol = 0 To DataGridView1.Columns.Count - 1
                    ' Excel columns are 1-based, so grid column 0 fills cell (1,1).
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, mycol + 1) = DataGridView1.Columns(mycol).HeaderText.ToString
                Next

                Dim aList As New ArrayList

                Dim Headercol As DataGridViewColumn
                Try
                    For Each Headercol In DataGridView1.Columns
                        ' aList holds zero-based grid indexes of the columns that are later
                        ' right-aligned.
                        If Headercol.Tag = "N" Or Headercol.Tag = "c" Or Headercol.Tag = "D" Then
                            aList.Add(Headercol.Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                Dim xlSheet As Object = xlWorkSheet

                xlSheet.Range("A1", misValue).EntireRow.Font.Bold = True

                ' Headers are left out because row 1 already holds them. SelectAll is needed
                ' because GetClipboardContent returns only selected cells, as tab-separated text.
                DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView1.SelectAll()
                Dim dataObj As DataObject = DataGridView1.GetClipboardContent()
                Dim dataText As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                System.Windows.Forms.Clipboard.SetText(dataText, TextDataFormat.UnicodeText)

                ' + binds tighter than &, so with 10 grid rows the range ends at row 11. The
                ' column letter comes from ConvertToLetter of the column count.
                xlSheet.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, misValue).Select()

                xlSheet.Paste()

                System.Windows.Forms.Clipboard.Clear()

                ' xlSheet and xlWorkSheet refer to the same sheet. Later steps fetch ActiveSheet
                ' again rather than use the released reference.
                xlSheet = Nothing

                releaseObject1(xlWorkSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                Globals.ThisAddIn.Application.ActiveSheet.columns().autofit()

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange().VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange().HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                ' Selecting row 2 before FreezePanes keeps row 1, the header, in view while
                ' scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                ' The second autofit runs after the header is bolded and centred, so column widths
                ' match the final header text.
                Globals.ThisAddIn.Application.ActiveSheet.columns().autofit()

                Try
                    For ji As Integer = 0 To aList.Count - 1
                        ' Grid index plus one gives the Excel column, so grid column 2 becomes
                        ' column 3 (C).
                        Globals.ThisAddIn.Application.ActiveSheet.columns(aList(ji) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next ji
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception
                End Try

            Catch ex As Exception

                ' On failure the progress bar is ended and screen updating restored before the
                ' message appears. EndPrb is then called again after this block.
                EndPrb()

                Globals.ThisAddIn.Application.ScreenUpdating = True

                MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

            EndPrb()
            ' Screen updating stays off for the split's next sheet; the split forms turn it back on
            ' after their last sheet.

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Convert.ToString turns Nothing and DBNull into an empty string, so those cells become 0, as
    ''' do whitespace-only values. Every other value is written back unchanged.
    ''' </summary>
    Private Sub MakeZeroForEmptyCells()
        For Each dr As DataGridViewRow In DataGridView1.Rows
            For Each dc As DataGridViewCell In dr.Cells
                Dim c_value As String = Convert.ToString(dc.Value)

                dc.Value = If(String.IsNullOrWhiteSpace(c_value), 0, dc.Value)

            Next
        Next
    End Sub

    ''' <summary>
    ''' Despite the name, this removes each row in which every cell's Value is Nothing. A row
    ''' holding DBNull or an empty string is kept.
    ''' </summary>
    Private Sub MakeBlankToZero()

        Dim RowLastIndex As Integer = DataGridView1.Rows.Count - 1


        ' Walking from the last row down means RemoveAt shifts only rows that have already been
        ' checked.
        For RowCount As Integer = RowLastIndex To 0 Step -1

            Dim done As Boolean = True

            For Each dc As DataGridViewCell In DataGridView1.Rows(RowCount).Cells

                If Not IsNothing(dc.Value) Then
                    done = False
                    Exit For
                End If
            Next dc

            If done Then DataGridView1.Rows.RemoveAt(RowCount)

        Next


    End Sub
#End Region

#End Region

#End Region


    Private Sub ClearFilter_Click(sender As Object, e As EventArgs) Handles ClearFilter.Click
        DataGridFilterExtender1.ClearFilters()
    End Sub

End Class
