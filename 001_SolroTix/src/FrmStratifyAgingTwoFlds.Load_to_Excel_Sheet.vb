' Computes the day gap between two chosen date fields and turns it into aging bounds, and copies
' the current result table into a new formatted Excel worksheet. Choosing the second date field
' queries either the demo Access database or the source workbread workbook `s`. It fills
' `AgingAryLst` with the differences, then derives the min, max and step text boxes.
' `Load_to_Excel_Sheet` binds `cDs.Tables(0)` to an unshown `FrmNavigate` grid. It writes the grid
' to a sheet named by `ListOfSheetNames`, pastes the grid's clipboard text, and styles columns by
' their header text.
Imports System.Data.OleDb
Imports System.Data
Imports Microsoft.Office.Interop


Partial Public Class FrmStratifyAgingTwoFlds
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clearing the interval grid and `AgingAryLst` first means each selection starts fresh, but
    ''' the three text boxes keep their old values if the query returns no rows.
    ''' </summary>
    Private Sub Cbo_Sec_DateFld_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Sec_DateFld.SelectedIndexChanged
        dgIntervals1.Rows.Clear()
        AgingAryLst.Clear()
        Dim sqlConn As OleDbConnection
        Dim strConn As String
        Dim mySelect As String
        ' DATEDIFF counts days from the secondary field to the primary one, so a secondary date
        ' ten days before the primary gives 10 and a later one gives a negative number; rows where
        ' either field is null are skipped.
        mySelect = "SELECT DATEDIFF('d', [" & Cbo_Sec_DateFld.SelectedItem.ToString & "], [" & Cbo_Pri_DateFld.SelectedItem.ToString & "]) AS Compute_DateDiff From [" & tabname & "] Where [" & Cbo_Sec_DateFld.SelectedItem.ToString & "] Is Not Null And [" & Cbo_Pri_DateFld.SelectedItem.ToString & "] Is Not Null"
        Dim sqlcmd As OleDbCommand
        ' The demo flag switches the source from the workbook in `s` to the bundled Access
        ' database; the same SQL runs against both.
        If gREeCAATDemo = True Then
            strConn = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            strConn = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If
        sqlConn = New OleDbConnection(strConn)
        sqlConn.Open()
        sqlcmd = New OleDbCommand(mySelect, sqlConn)
        sqlcmd.CommandType = CommandType.Text
        Dim myReader As OleDbDataReader
        myReader = sqlcmd.ExecuteReader()
        While myReader.Read
            AgingAryLst.Add(myReader(0))
        End While
        myReader.Close()
        sqlConn.Close()
        ' With no rows there is nothing to take a min or max from, so indexing item 0 below would
        ' fail.
        If AgingAryLst.Count = 0 Then Exit Sub

        Dim AgeMin As Object
        With AgingAryLst
            .Sort()
            ' After sorting, index 0 is the lowest age.
            AgeMin = AgingAryLst.Item(0)
        End With
        Txt_TF_MinVal.Text = AgeMin

        ' Sorting and reversing leaves `AgingAryLst` in descending order, which is the order any
        ' later reader of the list will see.
        Dim AgeMax As Object
        With AgingAryLst
            .Sort()
            .Reverse()
            AgeMax = AgingAryLst.Item(0)
        End With
        Txt_TF_MaxVal.Text = AgeMax

        Dim AgeInc As Long
        ' The step is one tenth of the range, and CLng rounds half to even: min 0 and max 125 give
        ' 12.5, which becomes 12, while min 3 and max 123 give 12.
        AgeInc = CLng(Val(Val(Txt_TF_MaxVal.Text) - Val(Txt_TF_MinVal.Text)) / 10)
        Txt_TF_IncVal.Text = AgeInc
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using FrmTopic As New Frm_TipOftheDay
            FrmTopic.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Needs `cDs` to hold at least one table; the grid form is never shown and serves only as a
    ''' formatting and clipboard source.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Dim DtGrdForm As New FrmNavigate
        Dim frmdtg As FrmNavigate
        frmdtg = DtGrdForm
        If cDs.Tables(0).Rows.Count = 0 Then
        Else
            DtGrdForm.DataGridView1.DataSource = cDs.Tables(0)
        End If

        ' An empty table leaves the grid unbound, so RowCount is 0 and the user is told before any
        ' sheet is added.
        If DtGrdForm.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The new sheet goes after the active one and becomes the active sheet, which every later
        ' `ActiveSheet` call relies on.
        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))  'after active sheet
        Dim Iname As String
        Iname = "3D_AgingTwoFlds"
        Try

            ' If naming fails, the sheet keeps Excel's default name, yet `ASheetName` still takes
            ' whatever `SheetFileName` holds.
            SheetFileName = ListOfSheetNames(Iname)
            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
        Catch ex As Exception

        End Try
        ASheetName = SheetFileName

        Dim col As Integer
        ' Row 1 gets the column names, so data starts at row 2.
        For col = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, col + 1) = cDs.Tables(0).Columns(col).ToString()
        Next
        Dim row As Integer
        For row = 0 To DtGrdForm.DataGridView1.Rows.Count - 1
            Dim str As String = Nothing
            Try
                For d As Integer = 0 To DtGrdForm.DataGridView1.Columns.Count - 1
                    Try
                        ' A null cell makes ToString throw, and the outer Catch then writes the
                        ' raw value instead.
                        str = DtGrdForm.DataGridView1.Rows(row).Cells(d).Value.ToString()
                        ' Text with a dot that parses as Decimal is rewritten in the grid with the
                        ' "n" format, for example 1234.5 as 1,234.50 in a culture that uses those
                        ' separators, before being copied to the sheet.
                        If str.Contains(".") Then
                            Try
                                Dim strval As Decimal = CDec(str)
                                DtGrdForm.DataGridView1.Rows(row).Cells(d).Value = String.Format("{0:n}", strval)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, d + 1) = DtGrdForm.DataGridView1.Rows(row).Cells(d).Value
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, d + 1) = DtGrdForm.DataGridView1.Rows(row).Cells(d).Value
                            End Try

                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, d + 1) = DtGrdForm.DataGridView1.Rows(row).Cells(d).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, d + 1) = DtGrdForm.DataGridView1.Rows(row).Cells(d).Value
                    End Try
                Next d
            Catch ex As Exception

            End Try

        Next row

        With Globals.ThisAddIn.Application.ActiveSheet
            .Range("A1").EntireRow.Font.Bold = True
        End With

        Dim copy_range As String
        DtGrdForm.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DtGrdForm.DataGridView1.SelectAll()
        copy_range = TryCast(DtGrdForm.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
        Clipboard.SetText(copy_range, TextDataFormat.UnicodeText)
        With Globals.ThisAddIn.Application.ActiveSheet
            ' The paste target runs from A2 to the last grid column and to row RowCount+1 because
            ' of the header row; five grid rows end at row 6. It overwrites the values the loop
            ' wrote with the grid's text.
            .Range("A2:" & ConvertToLetter(DtGrdForm.DataGridView1.ColumnCount) & DtGrdForm.DataGridView1.RowCount + 1).Select()
            .Paste()
        End With
        Clipboard.Clear()
        ' Later lines fetch `ActiveSheet` again through `Globals` rather than reusing a held
        ' reference.
        releaseObject1(Globals.ThisAddIn.Application.ActiveSheet)

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("B:P").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Columns("B:P").Selection.NumberFormat = "0"
        Catch ex As Exception

        End Try

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            'this section reduces decimal places
            Dim str1 As String = Nothing
            Dim strRange As Object
            ' Headers are scanned from column 50 back to 1. An empty header leaves `str1` as
            ' Nothing, so Contains throws and the inner Catch moves on to the next column.
            For i As Integer = 50 To 1 Step -1

                str1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value

                Try
                    ' Columns whose header contains "Perc" get the Comma style, and those with
                    ' "Avg_" get two fixed decimals.
                    If str1.Contains("Perc") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                        strRange = Globals.ThisAddIn.Application.Selection.Address
                        strRange = REMOVEALPHA(strRange)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & strRange & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    End If
                    If str1.Contains("Avg_") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                        strRange = Globals.ThisAddIn.Application.Selection.Address
                        strRange = REMOVEALPHA(strRange)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & strRange & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    End If

                Catch ex As Exception
                End Try

            Next
        Catch ex As Exception

        End Try

        With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow
            .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        End With
        With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow
            .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        End With
        With Globals.ThisAddIn.Application.ActiveSheet
            .cells(1, 1).EntireRow.font.bold = True
        End With
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' The form closes before the hidden grid form is disposed, so the grid is no longer needed
        ' once the paste is done.
        Me.Close()
        DtGrdForm.Hide()
        DtGrdForm.Dispose()
        frmdtg = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ' GC.Collect in Finally runs whether or not the release throws. Setting obj to Nothing
            ' clears only this ByVal parameter, not the caller's reference.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

End Class
