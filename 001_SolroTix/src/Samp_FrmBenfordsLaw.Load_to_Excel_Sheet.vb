' Exports the first table of cDs into a new Excel worksheet through the add-in's application
' object, then formats that sheet. Data goes from the table into the grid of a hidden FrmNavigate,
' then cell by cell into the active sheet, and again through the clipboard, which is pasted over
' the same data area. The final sheet name is recorded in AryBenfordFld, AryBenfordFldDel and
' temp_sheetnames. Option Compare Text makes the = tests on gRePeriodType case-insensitive. Two
' small handlers show the secondary field controls and open the tip dialog.
Option Compare Text

Partial Public Class Samp_FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()
        Dim frm_FrmNavigate1 As New FrmNavigate
        Try
            With frm_FrmNavigate1
                ' With an empty table the DataSource is never set, so RowCount stays 0 and only
                ' the message box runs; the Finally block still disposes the navigation form.
                If cDs.Tables(0).Rows.Count <> 0 Then frm_FrmNavigate1.DataGridView1.DataSource = cDs.Tables(0)
                If frm_FrmNavigate1.DataGridView1.RowCount = 0 Then
                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    'Add new worksheet
                    Dim NewSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

                    ' Base name for the sheet, for example "Benford_First". Worksheets.Add makes
                    ' the new sheet active, so every ActiveSheet call below works on it.
                    Dim ActiveSheet As String = "Benford_" & gRePeriodType

                    Dim i, l As Integer
                    Dim xlWorkSheet As Object
                    Dim misValue As Object
                    Dim strTestTitle As String

                    ' If naming fails, the sheet keeps Excel's default name and is not added to
                    ' the two Benford lists, because the Catch is empty.
                    Try
                        'Give active sheet name
                        strTestTitle = ListOfSheetNames(ActiveSheet)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = strTestTitle
                        AryBenfordFld.Add(strTestTitle)
                        AryBenfordFldDel.Add(strTestTitle)
                    Catch ex As Exception
                    End Try

                    ' Row 1 holds the column names. Excel indexes are 1-based, so table column l
                    ' goes to sheet column l + 1.
                    For l = 0 To cDs.Tables(0).Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, l + 1) = cDs.Tables(0).Columns(l).ToString
                    Next

                    Dim myCheck As String
                    For i = 0 To frm_FrmNavigate1.DataGridView1.Rows.Count - 1
                        Try
                            myCheck = Nothing
                            For l = 0 To frm_FrmNavigate1.DataGridView1.Columns.Count - 1
                                Try
                                    ' A null cell value throws here and is handled by the outer
                                    ' Catch, which writes the raw value instead.
                                    myCheck = frm_FrmNavigate1.DataGridView1.Rows(i).Cells(l).Value.ToString
                                    ' Values with a dot go through CDec. If the text is not
                                    ' numeric, CDec throws and the raw value is written. The
                                    ' Decimal is turned back into a String before String.Format
                                    ' gets it.
                                    If myCheck.Contains(".") Then
                                        Try
                                            Dim mystr As String = CDec(myCheck)
                                            frm_FrmNavigate1.DataGridView1.Rows(i).Cells(l).Value = String.Format("{0:n}", mystr)
                                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, l + 1) = frm_FrmNavigate1.DataGridView1.Rows(i).Cells(l).Value
                                        Catch ex As Exception
                                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, l + 1) = frm_FrmNavigate1.DataGridView1.Rows(i).Cells(l).Value
                                        End Try
                                    Else
                                        ' Grid row i goes to sheet row i + 2, below the header
                                        ' row.
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, l + 1) = frm_FrmNavigate1.DataGridView1.Rows(i).Cells(l).Value
                                    End If
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, l + 1) = frm_FrmNavigate1.DataGridView1.Rows(i).Cells(l).Value
                                End Try
                            Next
                        Catch ex As Exception

                        End Try
                    Next

                    xlWorkSheet = Globals.ThisAddIn.Application.ActiveSheet
                    misValue = System.Reflection.Missing.Value
                    With xlWorkSheet
                        .Range("A1", misValue).EntireRow.Font.Bold = True
                        ' The copy leaves out headers, so the clipboard text holds only data rows,
                        ' tab-separated by column.
                        frm_FrmNavigate1.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                        'Select all the cells that contain data.
                        frm_FrmNavigate1.DataGridView1.SelectAll()

                        'Get the DataObject of the DataGridView.
                        'Store the contents of the System.Windows.Forms.DataFormats.UnicodeText
                        'format into a string.
                        Dim dataString As String = TryCast(frm_FrmNavigate1.DataGridView1. _
                            GetClipboardContent().GetData( _
                            DataFormats.UnicodeText), String)

                        Clipboard.SetText(dataString, TextDataFormat.UnicodeText)
                        ' The target range covers the data block. For 3 columns and 10 rows it is
                        ' "A2:" & ConvertToLetter(3) & "11", so the paste lands on the same cells
                        ' the loop above filled.
                        .Range("A2:" & ConvertToLetter(frm_FrmNavigate1.DataGridView1.ColumnCount) & (frm_FrmNavigate1.DataGridView1.RowCount + 1), misValue).Select()

                        .Paste()
                        ' Whatever the user had on the clipboard before is replaced by the grid
                        ' text and then cleared.
                        Clipboard.Clear()
                    End With

                    ' Read after renaming, so this is the name actually in use.
                    temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)

                    'Release the COM objects
                    releaseObject1(xlWorkSheet)

                    ' 33 is a palette index into Excel's ColorIndex scheme.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                    ' Selecting row 2 before FreezePanes freezes everything above it, which keeps
                    ' the header row in view.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    ' All four listed period types right-align columns A to H. Any other value
                    ' leaves the left alignment from above.
                    If gRePeriodType = "First" Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    ElseIf gRePeriodType = "Second" Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    ElseIf gRePeriodType = "Third" Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    ElseIf gRePeriodType = "Fourth" Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    End If

                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Dim ColName As String = Nothing
                        Dim j As Integer
                        ' Scans header cells from column 50 down to column 1. An empty header
                        ' gives Nothing, so Contains throws and that column is skipped by the
                        ' inner Catch. String.Contains is case-sensitive even under Option Compare
                        ' Text.
                        For j = 50 To 1 Step -1
                            ColName = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value
                            Try
                                If (ColName.Contains("Perc")) Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                                    ' The selected header's address goes through REMOVEALPHA, and
                                    ' the result picks the column that gets the Comma style.
                                    Dim colu As Object = Globals.ThisAddIn.Application.Selection.Address
                                    colu = REMOVEALPHA(colu)

                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & "" & colu & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception
                            End Try
                        Next j
                    Catch ex As Exception
                    End Try

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    ' The header row is centred again because the alignment passes above have
                    ' overwritten it.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    ' Autofit runs again because the Comma style can change column widths.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    ' Closes this form. The navigation form is set to Nothing after disposal, so
                    ' the Finally block does not dispose it a second time.
                    Close()
                    frm_FrmNavigate1.Hide()
                    frm_FrmNavigate1.Dispose()
                    frm_FrmNavigate1 = Nothing
                    Me.Cursor = Cursors.Default

                End If
            End With
        Finally
            If frm_FrmNavigate1 IsNot Nothing Then frm_FrmNavigate1.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' ReleaseComObject decrements the runtime wrapper's reference count for the sheet object. obj
    ''' is ByVal, so clearing it affects only the local copy. GC.Collect runs whether or not the
    ''' release throws.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub Rb_Sum2Flds_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Sum2Flds.CheckedChanged
        Try
            ' The secondary field label and combo are shown only while Rb_Sum2Flds is checked.
            If Rb_Sum2Flds.Checked = True Then
                Label1.Visible = True
                Cbo_SecondaryFld.Visible = True
            Else
                Label1.Visible = False
                Cbo_SecondaryFld.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog returns.
        Using FrmTip As New Frm_TipOftheDay    ' Initializes form instance

            FrmTip.ShowDialog()
        End Using
    End Sub

End Class
