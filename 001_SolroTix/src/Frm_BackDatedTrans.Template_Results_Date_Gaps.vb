' Option Compare Text makes every "=" comparison of strings here case-insensitive, including
' header matches and the field-name clash check. DateGaps reads the lowest and highest value of
' the chosen gap column from the selected worksheet, stores them with fixed settings in shared
' globals, calls FrmResultsEarlyBinding and takes the rows it leaves in cDs.
' AddresulttoTemplateWorkBook turns that table into an ADO recordset through ConvertToRecordset
' and TranslateType, writes it to a new sheet with AddToNewSheet, then formats, filters and saves
' it. CheckListOfFieldName is separate and returns a name not already held in gCFOrderFields.
Option Compare Text
Imports System.Data.OleDb
Imports System.Reflection
Imports ADODB
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_BackDatedTrans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rescans gCFOrderFields after every rename until a full pass finds no match. For example,
    ''' with "Amt", "Amt1" and "Amt2" listed, "Amt" becomes "Amt1", then "Amt2", then "Amt3", which
    ''' is returned.
    ''' </summary>
    Public Shared Function CheckListOfFieldName(FieldName As String) As String
        Dim suffix As Integer = 1
        Dim i As Integer
        Do
            For i = 0 To gCFOrderFields.Count - 1
                If gCFOrderFields.Item(i).ToString = FieldName Then
                    ' Only the single last character is tested, so a name ending in "12" is
                    ' treated as ending in 2.
                    Dim lastcharacter = FieldName.Substring(FieldName.Length - 1)
                    If IsNumeric(lastcharacter) Then
                        FieldName = FieldName.Substring(0, FieldName.Length - 1)
                        ' & binds more loosely than +, so the digit is incremented before it is
                        ' appended; "Amt9" becomes "Amt10".
                        FieldName = FieldName & CInt(lastcharacter) + 1
                    Else
                        FieldName = FieldName & suffix.ToString
                    End If
                    suffix = suffix + 1
                    ' Restarts the scan from the first entry, because the new name may equal an
                    ' entry already passed.
                    Continue Do
                End If
            Next
            Exit Do
        Loop
        Return FieldName
    End Function


    ''' <summary>
    ''' FuncType becomes the sheet-name suffix and picks which header columns are removed, which
    ''' column becomes the filter key, and whether date formatting applies.
    ''' </summary>
    Private Sub AddresulttoTemplateWorkBook(datTab As DataTable, FuncType As String)
        Dim rcSet As ADOR.Recordset
        Dim SheetNAme As String
        Dim indexofkey As Integer
        Try
            rcSet = ConvertToRecordset(datTab)
            ' BOF and EOF are both true only when the recordset holds no rows.
            If rcSet.BOF = True And rcSet.EOF = True Then
                MessageBox.Show("No Records found.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The second argument of Worksheets.Add is After. The new sheet goes after the last
            ' sheet or after the chosen sheet, and becomes the active sheet used below.
            If rb_SelectWorkbook.Checked = True Then
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Missing.Value, Globals.ThisAddIn.Application.Worksheets.Item(Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Count), Missing.Value, Missing.Value)
            Else
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Missing.Value, Globals.ThisAddIn.Application.Worksheets.Item(cb_SelectWorksheet.SelectedItem.ToString), Missing.Value, Missing.Value)
            End If
            ' The name is built from the chosen sheet and FuncType, so "Sales" with "Gap" gives
            ' "Sales_Gap".
            GFName = cb_SelectWorksheet.SelectedItem.ToString
            SheetNAme = GFName & "_" & FuncType
            Try
                Globals.ThisAddIn.Application.ActiveSheet.name = SheetNAme
            Catch ex As Exception
                ' If the rename fails, for instance because that name is already taken, the
                ' current second is appended, as in "Sales_Gap_37". A second failure reaches the
                ' outer Catch.
                Globals.ThisAddIn.Application.ActiveSheet.name = SheetNAme & "_" & Now.Second
            End Try
            AddToNewSheet(rcSet)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            'code for Specific Column Alignment
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            'end
            GetNumberFormatofAllColumns()
            indexofkey = 0
            ' indexofkey stays 0 unless a key header is found in a "Dup" or "BD" run.
            For index = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Try
                    ' A header equal to the gap field plus "Asc" causes that column to be deleted
                    ' from the source worksheet, not from the new sheet, and the workbook is
                    ' saved. Any error here is ignored.
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, index).Value = cb_SelectGapField.SelectedItem.ToString & "Asc" Then
                        Globals.ThisAddIn.Application.Worksheets.Item(cb_SelectWorksheet.SelectedItem.ToString).Columns(index).EntireColumn.Delete()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    End If
                Catch ex As Exception

                End Try
                If FuncType.Contains("Dup") = True Then
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, index).Value = BDEntNAme Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(index).EntireColumn.Delete()
                    End If
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, index).Value = DupNAme Then
                        indexofkey = index
                    End If
                End If
                If FuncType.Contains("BD") = True Then
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, index).Value = BDIDName Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(index).EntireColumn.Delete()
                    End If
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, index).Value = BDEntNAme Then
                        indexofkey = index
                    End If
                End If
                ' Only an exact "DGaps" formats each column as a date. DateGaps passes "Gap", so
                ' its output keeps the formats set above.
                If FuncType = "DGaps" Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(index).select
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                End If
            Next
            ' Selecting row 2 before setting FreezePanes freezes only the header row.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Try
                ' The "<>" criterion shows only rows whose key column is not blank. A failure,
                ' such as having no usable key column, is ignored.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.AutoFilter(Field:=indexofkey, Criteria1:="<>")
            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            ' Screen updating and alerts stay off after this method returns.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a disconnected client-side recordset whose fields mirror the DataTable columns in
    ''' order, then copies every row into it.
    ''' </summary>
    Protected Function ConvertToRecordset(inTable As DataTable) As ADOR.Recordset
        Dim result As New ADOR.Recordset
        result.CursorLocation = ADOR.CursorLocationEnum.adUseClient
        Dim resultFields As ADOR.Fields = result.Fields
        Dim inColumns As DataColumnCollection = inTable.Columns
        For Each inColumn As DataColumn In inColumns
            ' Every field is marked nullable, so DBNull cells from the DataTable can be stored.
            resultFields.Append(inColumn.ColumnName, TranslateType(inColumn.DataType), inColumn.MaxLength, ADOR.FieldAttributeEnum.adFldIsNullable, Nothing)
        Next
        ' Opening with no source or connection gives an empty, editable, static recordset built
        ' only from the appended fields.
        DirectCast(result, ADOR._Recordset).Open(Missing.Value, Missing.Value, ADOR.CursorTypeEnum.adOpenStatic, ADOR.LockTypeEnum.adLockOptimistic, -1)
        For Each dr As DataRow In inTable.Rows
            DirectCast(result, ADOR._Recordset).AddNew(Missing.Value, Missing.Value)
            For columnIndex As Integer = 0 To inColumns.Count - 1
                ' Values are copied by position, which works because the fields were appended in
                ' the same column order.
                resultFields(columnIndex).Value = dr(columnIndex)
            Next
        Next
        Return result
    End Function
    ''' <summary>
    ''' Matches on the full type name, so an Int32 column maps to adInteger and a Decimal column to
    ''' adCurrency. Any type not listed, such as String, falls to adVarChar.
    ''' </summary>
    Protected Function TranslateType(columnType As Type) As DataTypeEnum
        Select Case columnType.UnderlyingSystemType.ToString()
            Case "System.Boolean"
                Return DataTypeEnum.adBoolean
            Case "System.Byte"
                Return DataTypeEnum.adUnsignedTinyInt
            Case "System.Char"
                Return DataTypeEnum.adChar
            Case "System.DateTime"
                Return DataTypeEnum.adDate
            Case "System.Decimal"
                Return DataTypeEnum.adCurrency
            Case "System.Double"
                Return DataTypeEnum.adDouble
            Case "System.Int16"
                Return DataTypeEnum.adSmallInt
            Case "System.Int32"
                Return DataTypeEnum.adInteger
            Case "System.Int64"
                Return DataTypeEnum.adBigInt
            Case "System.SByte"
                Return DataTypeEnum.adTinyInt
            Case "System.Single"
                Return DataTypeEnum.adSingle
            Case "System.UInt16"
                Return DataTypeEnum.adUnsignedSmallInt
            Case "System.UInt32"
                Return DataTypeEnum.adUnsignedInt
            Case "System.UInt64"
                Return DataTypeEnum.adUnsignedBigInt
            Case Else
                Return DataTypeEnum.adVarChar
        End Select
    End Function


    ''' <summary>
    ''' Finds the date range of the chosen gap column, sets the shared query values, runs the result
    ''' query, and writes the rows to a new sheet tagged "Gap".
    ''' </summary>
    Protected Sub DateGaps()
        Try
            EmptyGlobalVariables()
            gReActualcond = Nothing
            s = pathname
            Dim MinVal As String = Nothing
            Dim MaxVal As String = Nothing
            ' With the ACE provider, a worksheet is addressed as a table by adding "$" to its
            ' name.
            tabname = cb_SelectWorksheet.SelectedItem.ToString & "$"
            ' For the gap field "InvDate" on sheet "Sales", this gives select
            ' min([InvDate]),max([InvDate]) from [Sales$].
            Dim SQL As String = "select min([" & cb_SelectGapField.SelectedItem.ToString & "]),max([" & cb_SelectGapField.SelectedItem.ToString & "]) from [" & tabname & "]"
            ' HDR=YES makes the first sheet row supply the column names used in the query.
            Dim con As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Dim odpm As OleDbDataReader = Nothing
            Dim cmd As OleDbCommand = Nothing
            Try
                con.Open()
                cmd = New OleDbCommand(SQL, con)
                cmd.CommandType = CommandType.Text
                odpm = cmd.ExecuteReader()
                ' The aggregate query returns exactly one row. If the column holds no values, both
                ' items are DBNull and the assignment to String throws. The outer Catch then reports
                ' the error.
                While odpm.Read = True
                    MinVal = odpm.Item(0)
                    MaxVal = odpm.Item(1)
                End While
            Finally
                ' The reader is closed before the connection, and this runs even when the query
                ' throws.
                If odpm IsNot Nothing Then odpm.Close()
                If cmd IsNot Nothing Then cmd.Cancel()
                con.Close()
            End Try
            ' These shared values carry the field, the range and the fixed settings out of this
            ' method. FrmResultsEarlyBinding is called only after they are set.
            gReFirstFld = "[" & cb_SelectGapField.SelectedItem.ToString & "]"
            gReSecFld = "1"
            gReMinVal = MinVal
            gReMaxVal = MaxVal
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
            gReTblNo = 0
            gRePeriodType = "1"

            GFName = "DateGaps"
            Try
                Dim fc As FrmNavigate = New FrmNavigate
                With fc
                    ' A False result shows WINCER_Err_Msg. True with zero rows in cDs table 0
                    ' shows a no-records message. Both paths close the progress bar first.
                    If FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If
                    EndProgressBar()
                    .DataGridView1.DoubleBuffered(True)
                    AddresulttoTemplateWorkBook(cDs.Tables(0), "Gap")
                    ' fc is used only to set double buffering before it is disposed. Errors thrown
                    ' in this block are swallowed by the empty Catch.
                    .Dispose()
                End With
            Catch ex As Exception

            End Try
        Catch ex As Exception
            ' Reached when the range query fails, including when MinVal or MaxVal receives DBNull.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
