' Exports the rows of the first table in cDs to a new Excel worksheet and handles the remark
' form's controls. Load_to_Excel_Sheet binds the table to the grid of a FrmNavigate that is never
' shown, and uses that grid to format values and to copy them to the clipboard. It then writes
' headers and cells to a sheet inserted after the active one, pastes the grid text, formats the
' sheet and closes this form. The radio-button handlers switch the thirty-two condition controls
' and the result option on or off. The help handler picks a help file from global flags.
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Runtime.InteropServices

Partial Public Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves all eight value combo boxes. Because sender is typed Object, its members
    ''' are resolved at run time, and the empty Catch ignores any failure.
    ''' </summary>
    Private Sub CboValue1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboValue1.SelectedIndexChanged, CboValue2.SelectedIndexChanged, CboValue3.SelectedIndexChanged, CboValue4.SelectedIndexChanged, CboValue5.SelectedIndexChanged, CboValue6.SelectedIndexChanged, CboValue7.SelectedIndexChanged, CboValue8.SelectedIndexChanged
        Try
            sender.add(sender.text)
            sender.text = sender.selecteditem
        Catch oerror As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The help file is chosen in order: Svr_sCAAT_Active first, then eCAAT_BI_SelectState, then
    ''' eCAAT_Pro_SelectState, otherwise the default file. Any error while showing help is ignored.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If Svr_sCAAT_Active = False Then
            Try
                If eCAAT_BI_SelectState = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Remarks4Condition.html")
                ElseIf eCAAT_Pro_SelectState = True Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Remarks4Conditions.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remarks4Conditions.html")
                End If
            Catch oerror As Exception
            End Try
        ElseIf Svr_sCAAT_Active = True Then
            Try
                Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "Remarks4Conditions.html")
            Catch oerror As Exception
            End Try
        End If
    End Sub
    Private Sub Rb_Manual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Manual.CheckedChanged
        ' Manual mode clears the eight pzdt objects and then enables every field, filter, value
        ' and remark control in rows one to eight.
        If Rb_Manual.Checked = True Then
            pzdt1.Clear()
            pzdt2.Clear()
            pzdt3.Clear()
            pzdt4.Clear()
            pzdt5.Clear()
            pzdt6.Clear()
            pzdt7.Clear()
            pzdt8.Clear()
            CboField1.Enabled = True
            CboField2.Enabled = True
            CboField3.Enabled = True
            CboField4.Enabled = True
            CboField5.Enabled = True
            CboField6.Enabled = True
            CboField7.Enabled = True
            CboField8.Enabled = True
            CboFilter1.Enabled = True
            CboFilter2.Enabled = True
            CboFilter3.Enabled = True
            CboFilter4.Enabled = True
            CboFilter5.Enabled = True
            CboFilter6.Enabled = True
            CboFilter7.Enabled = True
            CboFilter8.Enabled = True
            CboValue1.Enabled = True
            CboValue2.Enabled = True
            CboValue3.Enabled = True
            CboValue4.Enabled = True
            CboValue5.Enabled = True
            CboValue6.Enabled = True
            CboValue7.Enabled = True
            CboValue8.Enabled = True
            Txt_Remark1.Enabled = True
            Txt_Remark2.Enabled = True
            Txt_Remark3.Enabled = True
            Txt_Remark4.Enabled = True
            Txt_Remark5.Enabled = True
            Txt_Remark6.Enabled = True
            Txt_Remark7.Enabled = True
            Txt_Remark8.Enabled = True
        End If
    End Sub
    Private Sub Rb_Auto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Auto.CheckedChanged
        ' Auto mode enables the same thirty-two controls as manual mode but leaves the pzdt
        ' objects as they are.
        If Rb_Auto.Checked = True Then
            CboField1.Enabled = True
            CboField2.Enabled = True
            CboField3.Enabled = True
            CboField4.Enabled = True
            CboField5.Enabled = True
            CboField6.Enabled = True
            CboField7.Enabled = True
            CboField8.Enabled = True
            CboFilter1.Enabled = True
            CboFilter2.Enabled = True
            CboFilter3.Enabled = True
            CboFilter4.Enabled = True
            CboFilter5.Enabled = True
            CboFilter6.Enabled = True
            CboFilter7.Enabled = True
            CboFilter8.Enabled = True
            CboValue1.Enabled = True
            CboValue2.Enabled = True
            CboValue3.Enabled = True
            CboValue4.Enabled = True
            CboValue5.Enabled = True
            CboValue6.Enabled = True
            CboValue7.Enabled = True
            CboValue8.Enabled = True
            Txt_Remark1.Enabled = True
            Txt_Remark2.Enabled = True
            Txt_Remark3.Enabled = True
            Txt_Remark4.Enabled = True
            Txt_Remark5.Enabled = True
            Txt_Remark6.Enabled = True
            Txt_Remark7.Enabled = True
            Txt_Remark8.Enabled = True
        End If
    End Sub
    Private Sub Load_to_Excel_Sheet()
        Dim FrmMyFrm As New FrmNavigate
        Dim FrmClose As FrmNavigate = FrmMyFrm

        Dim objnew As New FrmNavigate

        ' The table is bound only when it has rows. Otherwise the grid stays empty, and the check
        ' below reports it and exits before any sheet is added.
        If cDs.Tables(0).Rows.Count <> 0 Then
            FrmMyFrm.DataGridView1.DataSource = cDs.Tables(0)
        End If
        If FrmMyFrm.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            FrmMyFrm.Dispose()
            objnew.Dispose()
            Exit Sub
        End If

        Dim FormName As String

        ' The new sheet is added after the current active sheet and becomes the active sheet, so
        ' every later ActiveSheet call refers to it.
        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(,
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

        FormName = GFName

        ' If the name is rejected, for example because another sheet already uses it, the name
        ' from ListOfSheetNames is used instead.
        Try
            SheetFileName = FormName
            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
        Catch ex As Exception
            SheetFileName = ListOfSheetNames(FormName)
            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
        End Try

        Dim i, j As Integer
        ' Row 1 holds the column names. Column index i goes to Excel column i + 1 because Excel
        ' cells are 1-based.
        For i = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
        Next

        ' Grid cell (i, j) is written to sheet cell (i + 2, j + 1), so row 0, column 0 lands in
        ' A2, below the header. A failure in one row skips only the rest of that row.
        For i = 0 To FrmMyFrm.DataGridView1.Rows.Count - 1
            Try
                Dim strval2 As String = Nothing
                For j = 0 To FrmMyFrm.DataGridView1.Columns.Count - 1
                    Try
                        strval2 = FrmMyFrm.DataGridView1.Rows(i).Cells(j).Value.ToString
                        ' A value containing a dot is parsed as Decimal and rewritten in the grid
                        ' with the "n" format. Under en-US, "1234.5" becomes "1,234.50". A value
                        ' such as "1.2.3" fails CDec and is written unchanged. A null cell makes
                        ' ToString throw, and the outer Catch writes the raw value.
                        If strval2.Contains(".") = True Then
                            Try
                                Dim decresult As Decimal
                                decresult = CDec(strval2)
                                FrmMyFrm.DataGridView1.Rows(i).Cells(j).Value = String.Format("{0:n}", decresult)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) =
                                FrmMyFrm.DataGridView1.Rows(i).Cells(j).Value
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) =
                                FrmMyFrm.DataGridView1.Rows(i).Cells(j).Value
                            End Try
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) =
                            FrmMyFrm.DataGridView1.Rows(i).Cells(j).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1) =
                        FrmMyFrm.DataGridView1.Rows(i).Cells(j).Value
                    End Try
                Next
            Catch ex As Exception
            End Try
        Next

        Dim sheet As Global.Microsoft.Office.Interop.Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        Dim SaveAsMissing As Object = System.Reflection.Missing.Value

        With sheet
            .Range("A1").EntireRow.Font.Bold = True
        End With

        Try
            ' The grid, which now holds the formatted values, is copied without header text so the
            ' paste fills the data area only. The range ends at row RowCount + 1; with 10 rows,
            ' for example, it ends at row 11.
            FrmMyFrm.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            FrmMyFrm.DataGridView1.SelectAll()

            Dim dataObj As DataObject
            Dim strClipboardContents As String
            dataObj = FrmMyFrm.DataGridView1.GetClipboardContent()
            strClipboardContents = dataObj.GetData(DataFormats.UnicodeText)

            Clipboard.SetText(strClipboardContents, TextDataFormat.UnicodeText)

            With sheet
                .Range("A2:" & ConvertToLetter(FrmMyFrm.DataGridView1.ColumnCount) &
                (FrmMyFrm.DataGridView1.RowCount + 1)).Select()
            End With

            sheet.Paste()
            Clipboard.Clear()
        Catch ex As Exception

        End Try

        ' The worksheet reference is released here. All later steps reach the sheet again through
        ' ActiveSheet, not through this variable.
        releaseObject1(sheet)
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.Columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Global.Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Global.Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Global.Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        ' Selecting row 2 before freezing panes keeps the header row fixed while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Global.Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Global.Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.Cells(1, 1).Select()

        ' This form closes before the hidden grid form is disposed. The grid form was used only as
        ' a container for the formatting and the clipboard copy.
        Me.Close()
        FrmMyFrm.Hide()
        FrmMyFrm.Dispose()
        objnew.Dispose()
        FrmClose = Nothing
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' ReleaseComObject lowers the COM wrapper's reference count. The Finally block runs a garbage
    ''' collection whether or not the release succeeded.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' The result-form option is available only for multiple-column output. This handler and the
    ''' single-column handler set it to the same state whenever exactly one of the two buttons is
    ''' checked.
    ''' </summary>
    Private Sub Rb_MultipleColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_MultipleColumn.CheckedChanged
        Try
            If Rb_MultipleColumn.Checked = True Then
                Rb_ResultForm.Enabled = True
            Else
                Rb_ResultForm.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Rb_SingleColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SingleColumn.CheckedChanged
        Try
            If Rb_SingleColumn.Checked = True Then
                Rb_ResultForm.Enabled = False
            Else
                Rb_ResultForm.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
