' Reads a block of cells from the active Excel sheet into datatab and then copies chosen columns
' of datatab into the bank statement grid. The block starts one row below the cell named in
' txt_CellAddress and ends at the row of the cell named in txt_EndRow. Its width comes from
' datatab's existing column count, so datatab's columns must be set up before
' ConvertExcelToDataTable_BS runs. The combo boxes name which datatab column feeds each grid
' column. The help and quick tip handlers stand apart from that path.
Option Compare Text

Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Office.Core
Imports System.Math
Imports microsoft.VisualBasic
Imports Microsoft.Office.Interop.Excel ' Add this namespace for working with Excel

Partial Public Class Frm_ImportTextFilesWithFormatting
    Inherits System.Windows.Forms.Form

    Protected Sub ConvertExcelToDataTable_BS()
        Try
            Dim iLastCol As Integer = 0
            iLastCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim StartCol As Integer = 0
            Dim StartRow As Integer = 0
            Dim EndCol As Integer = 0
            Dim EndRow As Integer = 0
            StartCol = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text).Column
            StartRow = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text).Row
            EndCol = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_EndRow.Text).Column
            EndRow = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_EndRow.Text).Row
            Dim rowdata As New List(Of String)
            ' The start cell's row is treated as the header, so reading begins one row below it; a
            ' start of A5 reads from row 6.
            StartRow = StartRow + 1
            For i = StartRow To EndRow
                rowdata.Clear()
                ' The column bound comes from datatab's column count, not EndCol. As many cells are
                ' read, starting at StartCol, as datatab has columns.
                For j = StartCol To StartCol + datatab.Columns.Count - 1
                    Dim cellvalue As String = ""
                    Try
                        ' An error while reading the cell is swallowed, so that cell ends up as an
                        ' empty string in the row.
                        cellvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j).Value
                    Catch ex As Exception

                    End Try
                    Try
                        If cellvalue <> vbNullString Then
                            ' A cell that matches a datatab column name marks a repeated header
                            ' row. The row is cleared and the column loop ends, so the count check
                            ' below drops it.
                            If datatab.Columns.Contains(cellvalue) Then
                                rowdata.Clear()
                                Exit For
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    If cellvalue <> vbNullString Then
                        rowdata.Add(cellvalue)
                    Else
                        rowdata.Add("")
                    End If


                Next
                Try
                    If rowdata.Count <> 0 Then
                        ' Rows whose every cell is blank or whitespace are skipped, so gaps in the
                        ' sheet add no empty records.
                        If rowdata.All(Function(x) String.IsNullOrWhiteSpace(x)) Then
                        Else
                            ' Values map to datatab columns by position. A failure here drops only
                            ' this row, and the loop goes on.
                            datatab.Rows.Add(rowdata.ToArray)
                        End If
                    End If
                Catch ex As Exception

                End Try
            Next
            Dim Count1 As Integer
            Count1 = 0
            Count1 = 1
            ' One grid row is added per datatab row. The loop below writes by index from 0, so
            ' rows already in the grid are filled first.
            For i = 0 To datatab.Rows.Count - 1
                dgv_BankStatementTemplateStructure.Rows.Add()
            Next
            Dim sno As Integer = 0
            For row = 0 To datatab.Rows.Count - 1
                sno = sno + 1
                Try
                    ' Each field has its own Try, so a missing combo selection or a value that
                    ' won't convert leaves only that cell empty. CDate parses with the current
                    ' culture.
                    dgv_BankStatementTemplateStructure.Rows.Item(row).Cells("TrDate").Value = CDate(datatab.Rows(row).Item(cb_SelectDate.SelectedItem.ToString)).ToShortDateString
                Catch ex As Exception
                End Try
                Try
                    dgv_BankStatementTemplateStructure.Rows.Item(row).Cells("DebitAmt").Value = datatab.Rows(row).Item(cb_DebAmt.SelectedItem.ToString).ToString
                Catch ex As Exception
                End Try
                Try
                    dgv_BankStatementTemplateStructure.Rows.Item(row).Cells("CreditAmt").Value = datatab.Rows(row).Item(cb_CreAmt.SelectedItem.ToString).ToString
                Catch ex As Exception
                End Try
                Try
                    dgv_BankStatementTemplateStructure.Rows.Item(row).Cells("Chno").Value = datatab.Rows(row).Item(cb_InsNo.SelectedItem.ToString).ToString
                Catch ex As Exception
                End Try
                Try
                    dgv_BankStatementTemplateStructure.Rows.Item(row).Cells("Desc").Value = datatab.Rows(row).Item(cb_Description.SelectedItem.ToString).ToString
                Catch ex As Exception
                End Try
                Try
                    dgv_BankStatementTemplateStructure.Rows.Item(row).Cells("TransType").Value = datatab.Rows(row).Item(cb_transactionType.SelectedItem.ToString).ToString
                Catch ex As Exception
                End Try
                Try
                    ' ValueDate is read from the same date column as TrDate.
                    dgv_BankStatementTemplateStructure.Rows.Item(row).Cells("ValueDate").Value = CDate(datatab.Rows(row).Item(cb_SelectDate.SelectedItem.ToString).ToString).ToShortDateString
                Catch ex As Exception
                End Try
                Try
                    ' VchrNo numbers the rows from 1, so grid row 0 gets 1.
                    dgv_BankStatementTemplateStructure.Rows.Item(row).Cells("VchrNo").Value = sno
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception

        End Try

    End Sub


    'READ HELP
    Private Sub btn_Help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        Try
            ' The flags are checked in order, so when both are set the SCAAT help file wins.
            If SCAAT_SelectState Then
                Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "ImportTextFiles.html")
            ElseIf eCAAT_TS_SelectState Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ConvertCells.html#IDH_ImportTextFormatSNAC")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ConvertCells.html#IDH_ImportTextFormatSNAC")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using quicktip As New Frm_TipOftheDay
            quicktip.ShowDialog()
        End Using
    End Sub

End Class
