' Fills an interval grid with stratification bands built from minimum, maximum and increment
' boxes, recording each band's bounds in gLowerBound and gUpperBound. It also exports the rows of
' cDs.Tables(0) to a new worksheet in the active Excel workbook, reached through
' Globals.ThisAddIn.Application. The export binds the table to a FrmNavigate grid that is never
' shown, writes headers and values cell by cell, then pastes the grid's tab-separated text over
' the same range before formatting the sheet.
Option Compare Text
Imports System.Data
Imports System.Data.OleDb
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Math
Imports WINCER_GRD
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Reflection
Imports System.Windows.Forms
Partial Public Class FrmStatifyNumeric
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds dgIntervals as consecutive bands that start at the minimum and step by the
    ''' increment; each band ends one below its start plus the increment, and the last band is
    ''' clipped to the maximum. Only the increment box is checked for blank text; a blank or
    ''' non-numeric minimum or maximum fails in CDbl and lands in the Catch.
    ''' </summary>
    Private Sub buttonFill_Click(sender As Object, e As EventArgs) Handles buttonFill.Click
        Dim i As Double
        Dim Count As Integer
        Dim dblMin, dblMax, dblIncr As Double
        If txtResultIncrementValue.Text = Nothing Or Len(txtResultIncrementValue.Text.Trim) = 0 Then
            MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Try
                i = 0
                dgIntervals.AllowUserToAddRows = True
                ' Clearing first means an aborted fill leaves no old bands on screen; gLowerBound
                ' and gUpperBound are only appended to here.
                dgIntervals.Rows.Clear()
                dblMin = CDbl(txtResultMinValue.Text)
                dblMax = CDbl(txtResultMaxValue.Text)
                dblIncr = CDbl(txtResultIncrementValue.Text)

                Dim dblNMin As Double = Val(dblMin)
                Dim dblNMax As Double = Val(dblMax)
                Dim dblNIncr As Double = Val(dblIncr)
                Dim X As Integer
                Dim I0 As Integer
                ' Example: min 0, max 100, increment 25 gives starts 0, 25, 50, 75 and 100, and
                ' rows 0–24, 25–49, 50–74, 75–99 and 100–124; the last row is then clipped to
                ' 100–100 after the loop.
                For i = dblNMin To dblNMax Step dblNIncr
                    X = dgIntervals.Rows.Add()
                    I0 = X
                    Count = Count + 1
                    ' The 51st row clears the grid and aborts, so a completed fill holds at most
                    ' 50 bands. This cap also ends the loop when a zero increment never advances
                    ' i.
                    If (Count > 50) Then
                        dgIntervals.Rows.Clear()
                        MessageBox.Show("Stratification cannot be set for more than 50 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    With dgIntervals
                        ' A value whose text shows a decimal point is written with two decimals,
                        ' so 2.5 becomes 2.50; whole numbers are stored as they are. The cell
                        ' value, not i, is what goes into gLowerBound.
                        .Rows(I0).Cells(0).Value = IIf(InStr(CStr(i), ".") > 0, Format(i, "###################0.00"), i)
                        gLowerBound.Add(.Rows(I0).Cells(0).Value)

                        ' Upper bound is start + increment - 1, so a start of 10 with an increment
                        ' of 5 gives 14; it gets the same two-decimal rule as the lower bound.
                        .Rows(I0).Cells(1).Value = IIf(InStr(CStr(i + Val(dblIncr) - 1), ".") > 0, Format(i + Val(dblIncr) - 1, "###################0.00"), i + Val(dblIncr) - 1)
                        gUpperBound.Add(.Rows(I0).Cells(1).Value)
                    End With
                Next
                ' I0 still points at the last added row, so its upper cell and the last
                ' gUpperBound entry are overwritten with the raw maximum.
                dgIntervals.Rows(I0).Cells(1).Value = dblMax
                Dim n As Integer = gUpperBound.Count - 1
                gUpperBound(n) = dblMax
            Catch
                ' Any conversion or grid error ends here with one generic prompt; rows added
                ' before the failure stay in the grid.
                MessageBox.Show("Please set  Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End Try
        End If

    End Sub


    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using TipForm As New Frm_TipOftheDay
            TipForm.ShowDialog()
        End Using
    End Sub

    Private Sub Load_to_Excel_Sheet()
        Dim i, j As Integer

        Dim NavigatorForm = New FrmNavigate
        Dim TargetForm = NavigatorForm

        ' The table is bound only when it has rows; otherwise the RowCount check below decides
        ' whether to stop.
        If (cDs.Tables(0).Rows.Count <> 0) Then
            NavigatorForm.DataGridView1.DataSource = cDs.Tables(0)
        End If

        If NavigatorForm.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        'Create new sheet

        Dim newSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(,
    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

        ' Worksheets.Add with only its second (After) argument puts the new sheet after the
        ' previously active one and makes it active, so every ActiveSheet call below targets it.
        ' If naming throws, the sheet keeps Excel's default name and ASheetName gets whatever
        ' SheetFileName already held.
        Dim sht As String = "3D_Numeric"
        Try
            SheetFileName = ListOfSheetNames(sht)
            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName

        Catch ex As Exception
        End Try
        ASheetName = SheetFileName

        ' Row 1 holds the column names, so data rows start at row 2, hence i + 2 below.
        For j = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = cDs.Tables(0).Columns(j).ToString
        Next

        'Export data grid view to Excel sheet
        For i = 0 To NavigatorForm.DataGridView1.Rows.Count - 1
            Try
                Dim s As String = Nothing
                For j = 0 To NavigatorForm.DataGridView1.Columns.Count - 1
                    Try
                        s = NavigatorForm.DataGridView1.Rows(i).Cells(j).Value.ToString
                        ' Text containing a point is parsed as Decimal and rewritten with "{0:n}",
                        ' e.g. 1234.5 becomes 1,234.50 under en-US. Writing it back into the grid
                        ' matters because the clipboard text pasted later is read from the grid.
                        If s.Contains(".") Then
                            Try
                                Dim temp As Decimal = CDec(s)
                                NavigatorForm.DataGridView1.Rows(i).Cells(j).Value = String.Format("{0:n}", temp)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = NavigatorForm.DataGridView1.Rows(i).Cells(j).Value
                            Catch ex As Exception

                                ' Text with a point that CDec rejects is written unchanged.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = NavigatorForm.DataGridView1.Rows(i).Cells(j).Value
                                Continue For
                            End Try

                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = NavigatorForm.DataGridView1.Rows(i).Cells(j).Value
                        End If

                    Catch ex As Exception

                        ' Value.ToString throws on an empty cell, so the raw value is written
                        ' instead.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) = NavigatorForm.DataGridView1.Rows(i).Cells(j).Value
                        Continue For
                    End Try
                Next
            Catch ex As Exception
                Continue For
            End Try
        Next

        'FORMAT EXCEL SHEET
        Dim objSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim missing As Object = System.Reflection.Missing.Value

        With objSheet
            .Range("A1", missing).Entirerow.Font.Bold = True

            ' Copying all cells without headers yields tab-separated rows; pasting them at A2
            ' overwrites the values written cell by cell with the grid's displayed text.
            NavigatorForm.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

            NavigatorForm.DataGridView1.SelectAll()
            Dim dataObj As DataObject = NavigatorForm.DataGridView1.GetClipboardContent()
            'Get clipboard content and save the DataGridView data  
            Dim dataString As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)

            'Write the dataobject to the clipboard  
            Clipboard.SetText(dataString, TextDataFormat.UnicodeText)

            ' The range runs from A2 to the column letter ConvertToLetter returns for the column
            ' count, down to row RowCount + 1.
            .Range("A2:" & ConvertToLetter(NavigatorForm.DataGridView1.ColumnCount) & (NavigatorForm.DataGridView1.RowCount + 1), missing).[Select]()
            .Paste()

            Clipboard.Clear()
        End With

        ' Later lines fetch ActiveSheet again from the Application, so they do not use this
        ' released reference.
        releaseObject1(objSheet)

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = excel.XlHAlign.xlHAlignLeft

        ' Selecting row 2 before setting FreezePanes freezes the rows above it, keeping the header
        ' visible while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("B:P").HorizontalAlignment = excel.XlHAlign.xlHAlignRight

        Try

            ' Columns B to P get a whole-number format; any failure is ignored so the export
            ' carries on.
            Globals.ThisAddIn.Application.ActiveSheet.Columns("B:P").NumberFormat = "0"
        Catch ex As Exception

        End Try

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Dim vtype As String = Nothing
            ' xRow is a column index, walking header cells from column 50 down to 1. Headers
            ' containing "Perc" get Comma style and "Avg_" get two decimals, overriding the "0"
            ' format set above. Contains ignores Option Compare Text, so matching is
            ' case-sensitive; an empty header gives Nothing, Contains throws, and the inner Catch
            ' skips that column.
            Dim xRow As Integer = 50
            Do
                vtype = Globals.ThisAddIn.Application.ActiveSheet.cells(1, xRow).value
                Try
                    If vtype.Contains("Perc") Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, xRow).select()
                        Dim oAddr = Globals.ThisAddIn.Application.Selection.Address
                        ' The selected cell's address is passed through REMOVEALPHA and used as
                        ' the key for Columns.
                        oAddr = REMOVEALPHA(oAddr)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & oAddr & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    End If
                    If vtype.Contains("Avg_") Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, xRow).select()
                        Dim oAddr = Globals.ThisAddIn.Application.Selection.Address
                        oAddr = REMOVEALPHA(oAddr)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & oAddr & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    End If
                Catch ex As Exception

                End Try
                xRow = xRow - 1
            Loop Until xRow < 1
        Catch ex As Exception

        End Try

        ' The header row is centred and bolded last, then columns are autofitted again to suit the
        ' final formatting.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = excel.XlVAlign.xlVAlignCenter

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.HorizontalAlignment = excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()



        Globals.ThisAddIn.Application.Cells(1, 1).Select()

        ' Closes this form and disposes the navigator form, whose grid served only as a data
        ' source and clipboard source.
        Close()
        NavigatorForm.Hide()
        NavigatorForm.Dispose()
        TargetForm = Nothing

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' ReleaseComObject decrements the wrapper's reference count, and the Finally block calls
    ''' GC.Collect whether or not the release throws. Because obj is ByVal, setting it to Nothing
    ''' clears only this method's copy.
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

End Class
