' Exports the Benford result table cDs.Tables(0) into a new Excel worksheet through the add-in's
' Application object, and drives the option controls on this form. Load_to_Excel_Sheet binds the
' table to a FrmNavigate grid that is only used to hold the data. It writes the header and values
' into the sheet, then pastes the grid's text over the data block and formats the sheet. It
' records the new sheet's name in AryBenfordFld, AryBenfordFldDel and temp_sheetnames. The digit
' checkbox handlers share Checklistcount as a running tally of selected tests, which decides
' whether the location group and index-sheet option appear. Option Compare Text makes the
' gRePeriodType comparisons case-insensitive.
Option Compare Text
Imports WINEXCEL = Microsoft.Office.Interop.Excel

Partial Public Class FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the output sheet from cDs.Tables(0). When the table has no rows, the grid stays
    ''' unbound, RowCount is 0, and the user gets the message with no sheet created.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Dim frm As New FrmNavigate
        With frm
            If cDs.Tables(0).Rows.Count <> 0 Then
                frm.DataGridView1.DataSource = cDs.Tables(0)
            End If

            If frm.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Worksheets.Add with Before omitted and After set to the current sheet places the
                ' new sheet right after it and makes it active. Every later ActiveSheet call in
                ' this method therefore targets the new sheet.
                Dim xlNewSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(System.Reflection.Missing.Value, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name), System.Reflection.Missing.Value, System.Reflection.Missing.Value)


                Dim Temp As String = "Benford_" & gRePeriodType
                Dim myval As String
                Dim j As Integer, i As Integer


                ' If getting or applying the name fails, the sheet keeps Excel's default name and
                ' is not added to AryBenfordFld or AryBenfordFldDel. It is still added to
                ' temp_sheetnames later.
                Try
                    myval = ListOfSheetNames(Temp)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = myval
                    AryBenfordFld.Add(myval)
                    AryBenfordFldDel.Add(myval)
                Catch ex As Exception
                End Try

                ' Headers go in row 1, and column i becomes Excel column i + 1 because Excel cells
                ' are 1-based.
                For i = 0 To (cDs.Tables(0).Columns.Count) - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
                Next

                ' Grid row j lands on sheet row j + 2, below the header. For example, grid row 0,
                ' column 0 goes to A2.
                For j = 0 To frm.DataGridView1.Rows.Count - 1
                    Try
                        Dim xr As String = Nothing
                        For i = 0 To frm.DataGridView1.Columns.Count - 1
                            Try
                                ' A Nothing cell value makes ToString throw. The outer catch then
                                ' writes the raw value instead.
                                xr = frm.DataGridView1.Rows(j).Cells(i).Value.ToString
                                ' Only values containing a dot are parsed as Decimal and
                                ' reformatted with "{0:n}", which uses group separators and two
                                ' decimals in the current culture. For example, "1234.5" becomes
                                ' "1,234.50" under en-US. The formatted string is also stored back
                                ' in the grid, so the later clipboard paste carries it too.
                                If xr.Contains(".") Then
                                    Try
                                        Dim rcel As Decimal = CType(xr, Decimal)

                                        frm.DataGridView1.Rows(j).Cells(i).Value = String.Format("{0:n}", rcel)
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = frm.DataGridView1.Rows(j).Cells(i).Value
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = frm.DataGridView1.Rows(j).Cells(i).Value
                                    End Try
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = frm.DataGridView1.Rows(j).Cells(i).Value
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = frm.DataGridView1.Rows(j).Cells(i).Value
                            End Try
                        Next
                    Catch ex As Exception
                    End Try

                Next
                Dim osheet As Object
                osheet = Globals.ThisAddIn.Application.ActiveSheet
                osheet.Range("A1").EntireRow.Font.Bold = True
                'Copy Data From Datagrid to Excel Data Sheet
                frm.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                frm.DataGridView1.SelectAll()
                Dim Mystr As String = TryCast(frm.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(Mystr, TextDataFormat.UnicodeText)
                osheet.Range("A2:" & ConvertToLetter(frm.DataGridView1.ColumnCount) & frm.DataGridView1.RowCount + 1).Select()
                osheet.Paste()
                Clipboard.Clear()
                ' temp_sheetnames reads the name after the rename attempt, so it holds whichever
                ' name the sheet ended up with.
                temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
                ' Only the osheet reference is released. Later lines fetch ActiveSheet again
                ' rather than using osheet.
                releaseObject1(osheet)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = WINEXCEL.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = WINEXCEL.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = WINEXCEL.XlHAlign.xlHAlignLeft
                ' Selecting row 2 before setting FreezePanes freezes the header row above it.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                ' All four period types right-align columns A to H. Any other gRePeriodType keeps
                ' the left alignment set just above.
                If gRePeriodType = "First" Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = WINEXCEL.XlHAlign.xlHAlignRight
                ElseIf gRePeriodType = "Second" Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = WINEXCEL.XlHAlign.xlHAlignRight


                ElseIf gRePeriodType = "Third" Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = WINEXCEL.XlHAlign.xlHAlignRight
                ElseIf gRePeriodType = "Fourth" Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = WINEXCEL.XlHAlign.xlHAlignRight
                End If
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim colLetter As String = Nothing
                    ' Scans header cells from column 50 down to 1. Each header containing "Perc"
                    ' gets the Comma style applied to its whole column. String.Contains is
                    ' ordinal, so the match is case-sensitive despite Option Compare Text. An
                    ' empty header yields Nothing, which makes Contains throw, and the inner catch
                    ' skips that column.
                    For colNdx As Integer = 50 To 1 Step -1
                        colLetter = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, colNdx).Value
                        Try
                            If colLetter.Contains("Perc") Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, colNdx).Select()
                                Dim y As Object
                                ' The selected header cell's address is passed through
                                ' REMOVEALPHA, and the result is used as the Columns key for the
                                ' column to style.
                                y = Globals.ThisAddIn.Application.Selection.Address
                                y = REMOVEALPHA(y)
                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & y & "").EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                Catch ex As Exception

                End Try
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                ' Re-applies header formatting and autofit after the column styling, because the
                ' Comma style changes widths.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = WINEXCEL.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = WINEXCEL.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                ' Closes this form and disposes the grid host once the sheet is complete.
                Me.Close()
                frm.Hide()
                frm.Dispose()
                frm = Nothing
                Me.Cursor = Cursors.Default

            End If
        End With
    End Sub
    ''' <summary>
    ''' Releases one runtime-callable-wrapper reference to the COM object. The Finally block forces
    ''' a garbage collection whether or not the release throws.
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
    ''' <summary>
    ''' Setting each digit box raises its own CheckedChanged handler, which adjusts Checklistcount.
    ''' A box already in the target state raises no event, so the tally only moves for boxes that
    ''' actually flip.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            Chk_FirstDigit.Checked = True
            Chk_SecondDigit.Checked = True
            Chk_ThirdDigit.Checked = True
            Chk_FourthDigit.Checked = True
        Else
            Chk_FirstDigit.Checked = False
            Chk_SecondDigit.Checked = False
            Chk_ThirdDigit.Checked = False
            Chk_FourthDigit.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Only hides the template-name controls here. Showing them again is handled by
    ''' Rb_NewWorkbook_CheckedChanged.
    ''' </summary>
    Private Sub Rb_ExistingWorkbook_Click(sender As Object, e As System.EventArgs) Handles Rb_ExistingWorkbook.Click
        Try
            If Rb_ExistingWorkbook.Checked = True Then
                Label3.Visible = False
                Txt_TempName.Visible = False

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A cancelled dialog leaves Txt_ExistingLocation unchanged.
    ''' </summary>
    Private Sub Btn_Selectpath_Click(sender As Object, e As System.EventArgs) Handles Btn_Selectpath.Click
        Try
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The template name and folder controls are visible only while a new workbook is chosen.
    ''' </summary>
    Private Sub Rb_NewWorkbook_CheckedChanged(sender As Object, e As System.EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        Try
            If Rb_NewWorkbook.Checked = True Then
                Label3.Visible = True
                Txt_TempName.Visible = True
                Txt_ExistingLocation.Visible = True
                Btn_Selectpath.Visible = True
            Else
                Label3.Visible = False
                Txt_TempName.Visible = False
                Txt_ExistingLocation.Visible = False
                Btn_Selectpath.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The secondary field picker is shown only for the sum-of-two-fields option.
    ''' </summary>
    Private Sub Rb_Sum2Flds_CheckedChanged(sender As Object, e As System.EventArgs) Handles Rb_Sum2Flds.CheckedChanged
        Try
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
    ''' <summary>
    ''' While Sampling_Status is True, this handler returns before touching Checklistcount. The
    ''' other digit handlers have no such check and always adjust the tally.
    ''' </summary>
    Private Sub Chk_FirstDigit_CheckedChanged(sender As Object, e As System.EventArgs) Handles Chk_FirstDigit.CheckedChanged
        If Sampling_Status = True Then
            Exit Sub
        End If
        If Chk_FirstDigit.Checked = True Then
            Checklistcount += 1
        ElseIf Chk_FirstDigit.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        ' With more than one test selected, the location group appears and the index sheet is
        ' checked by default. At one or zero selected tests, both are hidden and the index sheet
        ' is unchecked.
        If Checklistcount > 1 Then
            Grb_SelectLocation.Visible = True
            Chk_IndexSheet.Visible = True
            Chk_IndexSheet.Checked = True
        Else
            Grb_SelectLocation.Visible = False
            Chk_IndexSheet.Visible = False
            Chk_IndexSheet.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Same tally rule as the first-digit handler, applied to the second-digit test.
    ''' </summary>
    Private Sub Chk_SecondDigit_CheckedChanged(sender As Object, e As System.EventArgs) Handles Chk_SecondDigit.CheckedChanged
        If Chk_SecondDigit.Checked = True Then
            Checklistcount += 1
        ElseIf Chk_SecondDigit.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Grb_SelectLocation.Visible = True
            Chk_IndexSheet.Visible = True
            Chk_IndexSheet.Checked = True
        Else
            Grb_SelectLocation.Visible = False
            Chk_IndexSheet.Visible = False
            Chk_IndexSheet.Checked = False
        End If
    End Sub
    Private Sub Chk_ThirdDigit_CheckedChanged(sender As Object, e As System.EventArgs) Handles Chk_ThirdDigit.CheckedChanged
        If Chk_ThirdDigit.Checked = True Then
            Checklistcount += 1
        ElseIf Chk_ThirdDigit.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Grb_SelectLocation.Visible = True
            Chk_IndexSheet.Visible = True
            Chk_IndexSheet.Checked = True
        Else
            Grb_SelectLocation.Visible = False
            Chk_IndexSheet.Visible = False
            Chk_IndexSheet.Checked = False
        End If
    End Sub
    Private Sub Chk_FourthDigit_CheckedChanged(sender As Object, e As System.EventArgs) Handles Chk_FourthDigit.CheckedChanged
        If Chk_FourthDigit.Checked = True Then
            Checklistcount += 1
        ElseIf Chk_FourthDigit.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Grb_SelectLocation.Visible = True
            Chk_IndexSheet.Visible = True
            Chk_IndexSheet.Checked = True
        Else
            Grb_SelectLocation.Visible = False
            Chk_IndexSheet.Visible = False
            Chk_IndexSheet.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' The first-two-digits and first-three-digits boxes also feed Checklistcount, even though
    ''' Chk_SelectAll does not set them.
    ''' </summary>
    Private Sub Chk_FirstTwoDigits_CheckedChanged(sender As Object, e As System.EventArgs) Handles Chk_FirstTwoDigits.CheckedChanged
        If Chk_FirstTwoDigits.Checked = True Then
            Checklistcount += 1
        ElseIf Chk_FirstTwoDigits.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Grb_SelectLocation.Visible = True
            Chk_IndexSheet.Visible = True
            Chk_IndexSheet.Checked = True
        Else
            Grb_SelectLocation.Visible = False
            Chk_IndexSheet.Visible = False
            Chk_IndexSheet.Checked = False
        End If
    End Sub
    Private Sub Chk_FirstThreeDigits_CheckedChanged(sender As Object, e As System.EventArgs) Handles Chk_FirstThreeDigits.CheckedChanged
        If Chk_FirstThreeDigits.Checked = True Then
            Checklistcount += 1
        ElseIf Chk_FirstThreeDigits.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Grb_SelectLocation.Visible = True
            Chk_IndexSheet.Visible = True
            Chk_IndexSheet.Checked = True
        Else
            Grb_SelectLocation.Visible = False
            Chk_IndexSheet.Visible = False
            Chk_IndexSheet.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Using disposes the tip form once its modal dialog closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        Using frmtip As New Frm_TipOftheDay
            frmtip.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' Selects or clears every entry in Lst_SelInputFld through the SelectAll and UnSelectAll
    ''' helpers.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub
End Class
