Option Compare Text
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Linq
Imports System.xml
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Data
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports SolroTix.MyDataGridView
Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()

        With Globals.ThisAddIn.Application
            .ScreenUpdating = False
            .DisplayAlerts = False
        End With
        Try

        If Ds.Tables(0).Rows.Count <> 0 Then
            DataGridView5.DataSource = Ds.Tables(0) ' 15 March Mon 2021
        End If

        If DataGridView5.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            With Globals.ThisAddIn.Application
                .ScreenUpdating = True
                .DisplayAlerts = True
            End With
            Exit Sub
        End If

        Dim oNewSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

        Dim sGFName = gFName
        Try

            Dim RetSheetName As String
            Dim SheetName As String = sGFName
            RetSheetName = (ListOfSheetNames(SheetName))
            Globals.ThisAddIn.Application.ActiveSheet.Name = RetSheetName
            Pareto_Chart = RetSheetName
        Catch ex As Exception

        End Try


        'Development in Progress 07 Aug 2015
        Dim i As Integer
        For i = 0 To Ds.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString()
        Next

        Dim row_counter As Integer

        For row_counter = 0 To DataGridView5.Rows.Count - 1
            Try
                Dim xlCellValue As String = Nothing
                For i = 0 To Me.DataGridView5.Columns.Count - 1
                    Try
                        xlCellValue = DataGridView5.Rows(row_counter).Cells(i).Value.ToString()
                        If xlCellValue.Contains(".") Then
                            Try
                                Dim strDecimal As Decimal
                                Dim StrVal As Decimal
                                strDecimal = xlCellValue
                                StrVal = strDecimal
                                DataGridView5.Rows(row_counter).Cells(i).Value = String.Format("{0:n}", StrVal)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(row_counter + 2, i + 1) = DataGridView5.Rows(row_counter).Cells(i).Value
                            Catch aa As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(row_counter + 2, i + 1) = DataGridView5.Rows(row_counter).Cells(i).Value
                            End Try
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(row_counter + 2, i + 1) = DataGridView5.Rows(row_counter).Cells(i).Value
                        End If
                    Catch ee As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(row_counter + 2, i + 1) = DataGridView5.Rows(row_counter).Cells(i).Value
                    End Try

                Next
            Catch ex As Exception

            End Try
        Next

        Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim misValue As Object = System.Reflection.Missing.Value

        With xlWorkSheet
            'Bold the Header Row
            .Range("A1", misValue).EntireRow.Font.Bold = True

            'Moved Down on 08 May 2020
            DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView5.SelectAll()

            Dim sClipboard As String = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)

            'Copy the Entire table into clipboard
            Clipboard.SetText(sClipboard, TextDataFormat.UnicodeText)

            'Get that entire table into clipboard to the excel sheet at Range "A2"
            .Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & DataGridView5.RowCount + 1, misValue).Select()

            .Paste()
            Clipboard.Clear()
        End With


        temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
        releaseObject1(xlWorkSheet)


        'End of Development in progress
        'Freeze Panes For Header Row
        'Development in Progress 07 Aug 2015
        'Freeze Panes for the single column fields

        With Globals.ThisAddIn.Application
            .ActiveSheet.Tab.ColorIndex = 33
            .ActiveSheet.columns.autofit()
            .ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            .ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            .ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            .ActiveSheet.Rows(2).Select()
            .ActiveSheet.Application.ActiveWindow.FreezePanes = True
            .ActiveSheet.cells(1, 1).select()

            If gRePeriodType = "First" Then
                .ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ElseIf gRePeriodType = "Second" Then
                .ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ElseIf gRePeriodType = "Third" Then
                .ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ElseIf gRePeriodType = "Fourth" Then
                .ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            End If

            'Set the Comma style on all percentage columns
            Try
                .ActiveSheet.Cells.Select()

                .ScreenUpdating = False
                Dim sHeader As String = Nothing

                For iCol = 50 To 1 Step -1
                    sHeader = .ActiveSheet.Cells(1, iCol).Value
                    Try
                        If sHeader.Contains("Perc") Then
                            .ActiveSheet.Cells(1, iCol).Select()
                            Dim TwoPartAddress = .Selection.Address
                            TwoPartAddress = RemoveAlpha(TwoPartAddress)
                            .ActiveSheet.Columns("" & TwoPartAddress & "").EntireColumn.Select()
                            .Selection.Style = "Comma"
                        End If
                    Catch ee As Exception

                    End Try
                Next

            Catch ex As Exception

            End Try

            'End of Development in Progress
            .ActiveSheet.cells(1, 1).select()

            .ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            .ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            'Make all Header Rows to BOLD
            .ActiveSheet.cells(1, 1).EntireRow.font.bold = True

            'Development in Progress 07 Aug 2015
            .ActiveSheet.columns.autofit()
            'End of Development in Progress
            .ActiveSheet.cells(1, 1).select()
            .ActiveWorkbook.Save()
        End With

        Me.Close()
        Me.Cursor = Cursors.Default
        Finally
        With Globals.ThisAddIn.Application
            .ScreenUpdating = True
            .DisplayAlerts = True
        End With
        End Try

    End Sub

    Private Sub Cbo_LoadTab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_LoadTab.SelectedIndexChanged
        Try
            If Cbo_LoadTab.SelectedItem.ToString = "--None--" Then
                DisableCtrls()
                Chart1.Visible = False
                Chart2.Visible = False
                Chart3.Visible = False
                Chart4.Visible = False
                Chart5.Visible = False
                Chart6.Visible = False
                Exit Sub
            End If
            ChartInitialize()
            ModifyChartView()
        Catch ex As Exception
        End Try
    End Sub

    'Issue No: 69 28Jan2019
    Private Sub AddGroupByClauseForDrillDown(ByVal Grp_DataGridView1 As DataGridView, ByVal selRowNum As Integer)
        Dim WhereClause As String = Nothing
        gDGVcurrentValueGroupBy = Nothing
        Dim cellVal As Object = Nothing

        Try
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch ex As Exception
        End Try

        If gReGroupBy <> Nothing Then

            gDGVcurrentValueGroupBy = "WHERE "

            Dim arr() As String
            Dim str As String = gReGroupBy.ToString.Replace("[", "")
            str = str.Replace("]", "")

            arr = str.Split(",")
            Dim words() As String = gReGroupBy.Split(","c)
            For i As Integer = 0 To words.Count - 1
                WhereClause = Nothing
                Try
                    cellVal = Grp_DataGridView1.Rows(selRowNum).Cells(arr.GetValue(i).ToString).Value
                Catch ex As Exception
                End Try

                If IsCharacterField(words.GetValue(i).ToString) = True Then
                    If Svr_sCAAT_Active = False Then
                        If IsDBNull(cellVal) Then 'Handles DBNull values
                            WhereClause = WhereClause + "LCase(" + words.GetValue(i).ToString + ")" + " IS NULL"
                        Else
                            WhereClause = WhereClause + "LCase(" + words.GetValue(i).ToString + ") ='" & LCase(CStr(cellVal)).Replace("'", "''") & "',"
                        End If
                    End If
                ElseIf isDateField(words.GetValue(i).ToString) = True Then
                    If IsDBNull(cellVal) Then
                        WhereClause = WhereClause + LCase(words.GetValue(i).ToString) + " IS NULL"
                    Else
                        If Svr_sCAAT_Active = False Then
                            WhereClause = WhereClause + words.GetValue(i).ToString + " = " + "CDATE('" + Format(cellVal, "dd MMM yyyy") + "'),"
                        End If
                    End If 'If IsDBNull(cellVal) Then
                ElseIf isNumericField(words.GetValue(i).ToString) = True Then
                    If IsDBNull(cellVal) Then 'Handles DBNull values
                        WhereClause = WhereClause + words.GetValue(i).ToString + " IS NULL"
                    Else
                        WhereClause = WhereClause + words.GetValue(i).ToString + "=" & cellVal & ","
                    End If 'If IsDBNull(cellVal) Then
                End If
                Try
                    WhereClause = WhereClause.TrimEnd(",")
                    WhereClause = WhereClause + " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy + WhereClause
                Catch

                End Try

            Next i


            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")


        End If

    End Sub

End Class
