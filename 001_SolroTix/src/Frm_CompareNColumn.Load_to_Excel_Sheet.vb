' Copies the first table of the comparison result set cDs into a new worksheet of the active Excel
' workbook, then formats that sheet. A FrmNavigate grid, which is never shown, is bound to the
' table. Its rows go to Excel through the clipboard, and headers are written cell by cell. The new
' sheet is named after the comparison mode in gReintFld, and its name is added to temp_sheetnames.
' Option Compare Text makes every "=" string test here case-insensitive, but String.Contains stays
' case-sensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Management
Imports SolroTix.GlobalVariable1
Imports Wincer_HtmlTextEditor.HtmlEditor

Partial Public Class Frm_CompareNColumn
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Needs cDs to hold at least one table and Excel to have an active workbook. Any failure outside
  ''' the inner catches reaches the outer handler, which shows the message.
  ''' </summary>
  Private Sub Load_to_Excel_Sheet()
    Try
      Dim FrmView As New FrmNavigate
      With FrmView
        ' The grid is bound only when the table has rows, so an empty result leaves the grid empty
        ' and is caught by the check below.
        If cDs.Tables(0).Rows.Count <> 0 Then
          FrmView.DataGridView1.DataSource = cDs.Tables(0)
        End If

        If FrmView.DataGridView1.RowCount = 0 Then
          MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
          ' The helper form is disposed before the early exit because it is never shown or closed.
          .Dispose()
          Exit Sub
        End If

        ' Worksheets.Add(Before, After) is given the current sheet as After. The new sheet is
        ' placed just after it and becomes active, and every later ActiveSheet reference means
        ' this new sheet.
        Dim new_sheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Try
          If gReintFld = "Records From Both the Files" Then
            Try
              ' Excel throws on a duplicate sheet name, so each catch retries with the current
              ' millisecond (0 to 999) appended, for example "JF_OnlyInPrimary_427". The longest
              ' form, "JF_AllInPrimarySecondary_999", is 28 characters, under Excel's 31-character
              ' limit. If gReintFld matches no branch, the sheet keeps Excel's default name.
              Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_BothTableMatch"
            Catch
              Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_BothTableMatch_" & Now.Millisecond
            End Try
          ElseIf gReintFld = "All Primary Files" Then
            Try
              Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlyInPrimary"
            Catch
              Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlyInPrimary_" & Now.Millisecond
            End Try
          ElseIf gReintFld = "All Secondary Files" Then
            Try
              Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlyInSecondary"
            Catch
              Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlyInSecondary_" & Now.Millisecond
            End Try
          ElseIf gReintFld = "All Records in Primary" Then
            Try
              Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPrimary"
            Catch
              Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPrimary_" & Now.Millisecond
            End Try
          ElseIf gReintFld = "All Records in Secondary" Then
            Try
              Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInSecondary"
            Catch
              Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInSecondary_" & Now.Millisecond
            End Try
          ElseIf gReintFld = "All Records in Primary/Secondary" Then
            Try
              Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPrimarySecondary"
            Catch
              Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPrimarySecondary_" & Now.Millisecond
            End Try
          End If

        Catch ex As Exception
        End Try

        ' Row 1 gets the DataTable column names, with table column i written to Excel column i + 1
        ' because Excel indexes from 1.
        For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1
          Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
        Next

        ' select only columns with tag properties as N,c,D
        Dim columnIndices As New ArrayList
        Try
          For Each col As DataGridViewColumn In FrmView.DataGridView1.Columns
            ' Under Option Compare Text this test also matches "n", "C" and "d". The collected
            ' 0-based grid indexes are right-aligned later.
            If col.Tag = "N" Or col.Tag = "c" Or col.Tag = "D" Then
              columnIndices.Add(col.Index)
            End If
          Next
        Catch ex As Exception
        End Try

        Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim misValue As Object = System.Reflection.Missing.Value
        With xlSheet
          .Range("A1", misValue).EntireRow.Font.Bold = True
          ' Header text is left out of the copy, since row 1 already holds the names. The body is
          ' pasted starting at A2.
          FrmView.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
          FrmView.DataGridView1.SelectAll()
          Dim ClipboardContent As String = TryCast(FrmView.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
          Clipboard.SetText(ClipboardContent, TextDataFormat.UnicodeText)
          ' ConvertToLetter's result supplies the last column letter. For example, 5 columns and
          ' 10 rows select "A2:E11", with rows offset by one for the header.
          .Range("A2:" & ConvertToLetter(FrmView.DataGridView1.ColumnCount) & FrmView.DataGridView1.RowCount + 1, misValue).Select()
          .Paste()
          ' The paste replaces whatever the user had on the clipboard, and the clipboard is then
          ' emptied.
          Clipboard.Clear()
        End With

        temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
        releaseObject1(xlSheet)
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
        ' Row 2 is selected before freezing so that the freeze falls below the header, keeping row
        ' 1 visible while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
        Try
          For i As Integer = 0 To columnIndices.Count - 1
            ' The grid's 0-based column index becomes Excel's 1-based column number.
            Globals.ThisAddIn.Application.ActiveSheet.columns(columnIndices(i) + 1).select
            Globals.ThisAddIn.Application.Selection.entirecolumn.select
            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
          Next
          Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
        Catch ex As Exception

        End Try

        Try
          Globals.ThisAddIn.Application.ActiveSheet.Cells.Select
          ' Screen updating is switched off because the loop below selects whole columns
          ' repeatedly.
          Globals.ThisAddIn.Application.ScreenUpdating = False
          Dim headerna As String = Nothing
          ' Only header cells in columns 50 down to 1 are checked, so later columns get no number
          ' styling. A blank header gives Nothing, Contains then throws, and the inner catch skips
          ' that column.
          For r As Integer = 50 To 1 Step -1
            headerna = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, r).Value
            Try
              ' Branch order matters. The "Cnt" tests come before the plain Debit/Credit and
              ' Expenditure tests, so "Debit Cnt" gets the General format while "Debit Amount"
              ' gets the Comma style. These Contains checks are case-sensitive, so "debit cnt"
              ' matches nothing.
              If headerna.Contains("Debit") = True And headerna.Contains("Cnt") = True Then
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, r).Select
                Dim ss As Object = Globals.ThisAddIn.Application.Selection.Address
                ' The selected header cell's address is passed through REMOVEALPHA, and the result
                ' is used as the Columns argument to select that whole column.
                ss = REMOVEALPHA(ss)
                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ss & "").EntireColumn.Select
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
              ElseIf headerna.Contains("Credit") = True And headerna.Contains("Cnt") = True Then
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, r).Select
                Dim ss As Object = Globals.ThisAddIn.Application.Selection.Address
                ss = REMOVEALPHA(ss)
                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ss & "").EntireColumn.Select
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
              ElseIf headerna.Contains("Debit") = True Or headerna.Contains("Credit") = True Then
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, r).Select
                Dim ss As Object = Globals.ThisAddIn.Application.Selection.Address
                ss = REMOVEALPHA(ss)
                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ss & "").EntireColumn.Select
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Globals.ThisAddIn.Application.Selection.Style = "Comma"
              ElseIf headerna.Contains("Expenditure") = True And headerna.Contains("Cnt") = True Then
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, r).Select
                Dim ss As Object = Globals.ThisAddIn.Application.Selection.Address
                ss = REMOVEALPHA(ss)
                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ss & "").EntireColumn.Select
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
              ElseIf headerna.Contains("Expenditure") = True Then
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, r).Select
                Dim ss As Object = Globals.ThisAddIn.Application.Selection.Address
                ss = REMOVEALPHA(ss)
                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ss & "").EntireColumn.Select
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Globals.ThisAddIn.Application.Selection.Style = "Comma"
              ElseIf headerna.Contains("Sum") = True Or headerna.Contains("Total") = True Then
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, r).Select
                Dim ss As Object = Globals.ThisAddIn.Application.Selection.Address
                ss = REMOVEALPHA(ss)
                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ss & "").EntireColumn.Select
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Globals.ThisAddIn.Application.Selection.Style = "Comma"
              End If

            Catch ex As Exception

            End Try

          Next
          ' Application.Cells refers to the active sheet, so this returns the cursor to A1 of the
          ' new sheet.
          Globals.ThisAddIn.Application.Cells(1, 1).Select
        Catch ex As Exception

        End Try
        ' Centering row 1 after the column formatting overrides the right alignment that
        ' whole-column selections gave the header cells.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        ' Columns are autofitted again because the Comma style and bold headers change the widths
        ' needed.
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        ' This form closes, and the hidden grid form is then released.
        Me.Close()
        .Hide()
        .Dispose()
      End With
      Me.Cursor = Cursors.Default

    Catch ex As Exception
      ' The cursor is reset in both the success and the failure paths.
      Me.Cursor = Cursors.Default
      MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

End Class
