Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Web.HttpUtility
Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()


        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        If Ds.Tables(0).Rows.Count <> 0 Then
            DataGridView10.DataSource = Ds.Tables(0)
        End If


        ' With no rows, the sheet is never added and nothing is saved.
        If DataGridView10.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The second argument is After, so the new sheet goes right after the active one and
        ' becomes active. Every later ActiveSheet call targets it.
        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Dim t As String
        t = GFName
        ' If the rename fails, the sheet keeps Excel's default name and Pareto_Chart is left
        ' unchanged.
        Try
            Dim sheetname As String = ListOfSheetNames(t)
            Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
            Pareto_Chart = sheetname
        Catch ex As Exception

        End Try

        For Column As Integer = 0 To Ds.Tables(0).Columns.Count - 1
            ' Excel cells are 1-based, so column index 0 maps to column 1. Headers fill row 1 and
            ' data starts at row 2.
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, Column + 1) = Ds.Tables(0).Columns(Column).ToString
        Next

        For Row As Integer = 0 To DataGridView10.Rows.Count - 1

            Try

                Dim special_char As String = Nothing

                For x As Integer = 0 To DataGridView10.Columns.Count - 1
                    Try
                        ' A Nothing cell value makes ToString throw, and the outer Catch still
                        ' writes the raw value, so every cell gets written.
                        special_char = DataGridView10.Rows(Row).Cells(x).Value.ToString
                        If special_char.Contains(".") Then
                            Try
                                ' Only values containing "." are tried as decimals. If conversion
                                ' fails, the Catch writes the value unchanged.
                                Dim Value As String = CDec(special_char)
                                DataGridView10.Rows(Row).Cells(x).Value = String.Format("{0:n}", Value)

                                Globals.ThisAddIn.Application.ActiveSheet.cells(Row + 2, x + 1) = DataGridView10.Rows(Row).Cells(x).Value
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(Row + 2, x + 1) = DataGridView10.Rows(Row).Cells(x).Value
                            End Try


                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(Row + 2, x + 1) = DataGridView10.Rows(Row).Cells(x).Value
                        End If


                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(Row + 2, x + 1) = DataGridView10.Rows(Row).Cells(x).Value
                    End Try

                Next

            Catch ex As Exception

            End Try
        Next

        Dim sheet As Object
        Dim missing As Object

        sheet = Globals.ThisAddIn.Application.ActiveSheet
        missing = System.Reflection.Missing.Value

        ' Missing fills the optional second cell argument of Range in this late-bound call.
        With sheet.Range("A1", missing)
            .EntireRow.Font.Bold = True
        End With

        'colunm header
        DataGridView10.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        ' The grid's text is pasted over the cells written above, replacing them from row 2 down.
        DataGridView10.SelectAll()
        Dim dataObj As DataObject = DataGridView10.GetClipboardContent()
        Dim astr As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
        Clipboard.SetText(astr, TextDataFormat.UnicodeText)

        With sheet
            ' The paste range starts at A2 and ends at the last grid column on row RowCount + 1,
            ' so 10 grid rows fill rows 2 to 11 under the header.
            .Range("A2:" & ConvertToLetter(DataGridView10.ColumnCount) & DataGridView10.RowCount + 1, missing).Select()
            .Paste()
        End With

        ' This clears whatever the user had on the clipboard, not just the pasted grid text.
        Clipboard.Clear()

        ' The name is recorded before sheet is released. Later steps use ActiveSheet instead.
        temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
        releaseObject1(sheet)
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        ' Freezing with row 2 selected pins row 1, so the header stays visible while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
        ' All four period types right-align A:H. Any other value keeps the left alignment set
        ' above.
        If gRePeriodType = "First" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Second" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Third" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Fourth" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        End If


        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim Col_header As String = Nothing
            Dim ColNo As Integer = 50
            ' Only the first 50 header cells are scanned, from right to left, so a "Perc" column
            ' beyond column 50 keeps its style.
            For i As Integer = ColNo To 1 Step -1
                Col_header = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                Try
                    ' String.Contains is case-sensitive even under Option Compare Text. An empty
                    ' header leaves Col_header Nothing, the call throws, and the inner Catch moves
                    ' on to the next column.
                    If Col_header.Contains("Perc") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select
                        Dim NY As String = Globals.ThisAddIn.Application.Selection.Address

                        NY = REMOVEALPHA(NY)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & NY & "").EntireColumn.Select
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    End If
                Catch ex As Exception

                End Try

            Next i
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
        ' This centers the header row after the left and right alignment of whole columns, so the
        ' header alone stays centered.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        ' Autofit runs again because the Comma style and alignment changes can alter column
        ' widths.
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Me.Close()
        Me.Cursor = Cursors.Default
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True


    End Sub

    ''' <summary>
    ''' The dialog gets the table whose number matches the selected tab's name. Any other tab opens
    ''' nothing, and this form closes either way.
    ''' </summary>
    Private Sub Btn_Sampling_Click(sender As Object, e As EventArgs) Handles Btn_Sampling.Click
        Try
            Try
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                    ' A TopMost owner would stay above the modal dialog and could hide it.
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT1
                    frm.ShowDialog()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT2
                    frm.ShowDialog()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT3
                    frm.ShowDialog()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT4
                    frm.ShowDialog()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT5
                    frm.ShowDialog()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT6
                    frm.ShowDialog()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT7
                    frm.ShowDialog()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT8
                    frm.ShowDialog()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT9
                    frm.ShowDialog()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT10
                    frm.ShowDialog()


                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try

        Me.Close()
    End Sub

End Class
