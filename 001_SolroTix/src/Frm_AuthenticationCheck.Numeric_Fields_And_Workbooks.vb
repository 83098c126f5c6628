' Lets the user pair numeric and date fields of a primary and a secondary sheet into comparison
' conditions, and sets up a second workbook as the secondary source. Picking a secondary field
' checks its type against the chosen primary field's type; when both are Number or Date, an
' operator combo appears. Choosing an operator appends a bracketed condition to the matching list
' and enables OK once both text and numeric conditions exist. Each handler exists twice: once for
' the single-workbook controls and once for the controls ending in 1. On the workbook tab, a
' folder is browsed for Excel files; choosing one reads the primary sheet's columns through OLE DB
' into shared field lists, opens that workbook in Excel and lists its sheets. pColType is written
' by the field handlers and read by the operator handlers, so a field pair must be chosen before
' an operator.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Data.OleDb
Partial Public Class Frm_AuthenticationCheck
    Private Sub lstAuthSecNumFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstAuthSecNumFlds.SelectedIndexChanged
        ' A missing primary selection compares equal to the empty string in VB, so nothing is
        ' checked without one, and the dialog result is held at None.
        If lstAuthNumPriFlds.SelectedItem = "" Then
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        ' Both field names are mapped to their stored column types and then passed through
        ' TyrpReturn, so the test below compares the values TyrpReturn returns.
        SColType = CompSecFlds(lstAuthSecNumFlds.SelectedItem)
        pColType = CompPriFlds(lstAuthNumPriFlds.SelectedItem)
        SColType = TyrpReturn(SColType)
        pColType = TyrpReturn(pColType)
        ' Only equal types pass. Option Compare Text makes these string tests case-insensitive, so
        ' "text" also matches "Text". Text pairs reveal no operator combo; Number and Date pairs
        ' do.
        If pColType = SColType Then
            If pColType = "Number" Then
                CboInteger.Visible = True
                CboInteger.Enabled = True
            ElseIf pColType = "text" Then
            ElseIf pColType = "Date" Then
                CboInteger.Visible = True
                CboInteger.Enabled = True
            End If
        Else
            ' On a mismatch the operator combo is left in whatever state it already had.
            MessageBox.Show("Data Type Mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the handler above, for the workbook tab's controls; it overwrites the same
    ''' shared SColType and pColType.
    ''' </summary>
    Private Sub lstAuthSecNumFlds1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstAuthSecNumFlds1.SelectedIndexChanged
        If lstAuthNumPriFlds1.SelectedItem = "" Then
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        SColType = CompSecFlds(lstAuthSecNumFlds1.SelectedItem)
        pColType = CompPriFlds(lstAuthNumPriFlds1.SelectedItem)
        SColType = TyrpReturn(SColType)
        pColType = TyrpReturn(pColType)
        If pColType = SColType Then
            If pColType = "Number" Then
                CboInteger1.Visible = True
                CboInteger1.Enabled = True
            ElseIf pColType = "text" Then
            ElseIf pColType = "Date" Then
                CboInteger1.Visible = True
                CboInteger1.Enabled = True
            End If
        Else
            MessageBox.Show("Data Type Mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub CboInteger_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboInteger.SelectedIndexChanged
        ' An operator is only accepted once a secondary field is selected.
        If lstAuthSecNumFlds.SelectedItem Is Nothing Then
            MessageBox.Show("Select matching secondary field first", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        Else
            Dim var As Object
            ' Example: tabname Sheet1$, primary Amount, operator =, setabname Sheet2$, secondary
            ' Amt gives [Sheet1$].[Amount]=[Sheet2$].[Amt].
            var = "[" + tabname + "].[" & lstAuthNumPriFlds.SelectedItem & "]" & CboInteger.Text & "[" & setabname & "].[" & lstAuthSecNumFlds.SelectedItem & "]"
            Dim j As Integer
            ' Exact duplicates of an existing condition are not added again; the handler simply
            ' returns and leaves OK unchanged.
            For j = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                If var = lstAuthMatchingNumFlds.Items(j).ToString Then
                    Exit Sub
                End If
            Next
            lstAuthMatchingNumFlds.Items.Add(var)
            ' pColType holds whatever the last field-selection handler stored, so the pair is
            ' recorded only when that was a Number pair.
            If pColType = "Number" Then
                gReFirstFld = lstAuthNumPriFlds.SelectedItem
                gReSecFld = lstAuthSecNumFlds.SelectedItem
            End If
            Try
                ' OK needs at least one entry in the text matching list and one in the numeric
                ' list; any exception raised here is ignored.
                If lstAuthMatchingFlds.Items.Count >= 1 And lstAuthMatchingNumFlds.Items.Count >= 1 Then
                    buttonOK.Enabled = True
                Else
                    buttonOK.Enabled = False
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the handler above for the workbook tab, building the condition from the controls
    ''' ending in 1.
    ''' </summary>
    Private Sub CboInteger1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboInteger1.SelectedIndexChanged
        If lstAuthSecNumFlds1.SelectedItem Is Nothing Then
            MessageBox.Show("Select matching secondary field first", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        Else
            Dim var As Object
            var = "[" + tabname + "].[" & lstAuthNumPriFlds1.SelectedItem & "]" & CboInteger1.Text & "[" & setabname & "].[" & lstAuthSecNumFlds1.SelectedItem & "]"
            Dim j As Integer
            For j = 0 To lstAuthMatchingNumFlds1.Items.Count - 1
                If var = lstAuthMatchingNumFlds1.Items(j).ToString Then
                    Exit Sub
                End If
            Next
            lstAuthMatchingNumFlds1.Items.Add(var)
            If pColType = "Number" Then
                gReFirstFld = lstAuthNumPriFlds1.SelectedItem
                gReSecFld = lstAuthSecNumFlds1.SelectedItem
            End If
            Try
                If lstAuthMatchingFlds1.Items.Count >= 1 And lstAuthMatchingNumFlds1.Items.Count >= 1 Then
                    buttonOK.Enabled = True
                Else
                    buttonOK.Enabled = False
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub btnNumRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNumRemove.Click
        ' Removes only the highlighted condition; with no selection the user is prompted instead.
        If lstAuthMatchingNumFlds.SelectedItem = Nothing Then
            MessageBox.Show("Please Select the condition to remove", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim idx As Integer
            idx = lstAuthMatchingNumFlds.SelectedIndex
            lstAuthMatchingNumFlds.Items.RemoveAt(idx)
        End If
    End Sub
    Private Sub btnNumRemove1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNumRemove1.Click
        If lstAuthMatchingNumFlds1.SelectedItem = Nothing Then
            MessageBox.Show("Please Select the condition to remove", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim idx As Integer
            idx = lstAuthMatchingNumFlds1.SelectedIndex
            lstAuthMatchingNumFlds1.Items.RemoveAt(idx)
        End If
    End Sub
    Private Sub tabCtrlAppend_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabCtrlAppend.SelectedIndexChanged
        Try
            ' Setup runs only for the tab named MulWorkBook, and the folder prompt appears only
            ' while the workbook combo is still empty.
            If CType(tabCtrlAppend, TabControl).SelectedTab.Name = "MulWorkBook" Then
                CboAuthPriFile1.Focus()
                ' The primary sheet combo on this tab is preset to AVSheet.
                CboAuthPriFile1.SelectedItem = AVSheet
                If Cbo_MultipleWorkbook.Items.Count = 0 Then
                    GetWorkbook()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub GetWorkbook()
        Try
            ' Index 0 is always the placeholder, which the selection handler treats as no choice.
            Cbo_MultipleWorkbook.Items.Clear()
            Cbo_MultipleWorkbook.Items.Add("-Please select workbook-")
            Dim FBD As New System.Windows.Forms.FolderBrowserDialog
            Dim dialogStatus As Boolean
            dialogStatus = Not FBD.ShowNewFolderButton
            ' Cancelling the folder dialog ends the progress bar and returns before the
            ' placeholder is selected.
            If FBD.ShowDialog = Windows.Forms.DialogResult.OK Then
                If FBD.SelectedPath.Count <> 0 Then
                    ' The trailing backslash lets Dir list the folder and lets xDirect be joined
                    ' directly to a file name when the workbook is opened.
                    xDirect = FBD.SelectedPath + "\"
                    ' Dir with a path returns the first file name; each later Dir() call returns
                    ' the next one, ending with an empty string.
                    xFname = Dir(xDirect)
                    ' A file whose name equals Cp is never listed; Remove does nothing when the
                    ' item is absent.
                    If Cp = xFname Then
                        Cbo_MultipleWorkbook.Items.Remove(xFname)
                    ElseIf xFname.ToLower().Contains(".xls") Then
                        Cbo_MultipleWorkbook.Items.Add(xFname)
                    End If
                    ' When Dir() returns an empty string, it fails the extension test, Continue
                    ' While re-checks this condition, and the loop ends without adding it.
                    While xFname <> ""
                        xFname = Dir()
                        Try
                            ' String.Contains ignores Option Compare Text, so the name is
                            ' lowered first. ".xls" also matches ".xlsx", ".xlsm" and ".xlsb",
                            ' which makes the second test redundant.
                            If xFname.ToLower().Contains(".xls") Or xFname.Contains(".xlsx") Then
                            Else
                                Continue While
                            End If
                        Catch ex As Exception
                        End Try
                        If Cp = xFname Then
                            Cbo_MultipleWorkbook.Items.Remove(xFname)
                        Else
                            Cbo_MultipleWorkbook.Items.Add(xFname)
                        End If
                    End While
                End If
            Else
                EndProgressBar()
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Selecting the placeholder raises the selection handler, which returns at once for index
        ' 0.
        Cbo_MultipleWorkbook.SelectedIndex = 0
    End Sub
    Private Sub Cbo_MultipleWorkbook_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cbo_MultipleWorkbook.SelectedIndexChanged
        STartProgressBar()
        ' Both -1 (no selection) and 0 (placeholder) stop here.
        If Cbo_MultipleWorkbook.SelectedIndex <= 0 Then
            EndProgressBar()
            Exit Sub
        End If
        Wrkbk = Cbo_MultipleWorkbook.SelectedItem.ToString
        Dim selIndex As Integer = Cbo_MultipleWorkbook.SelectedIndex
        Dim cnn As New System.Data.OleDb.OleDbConnection
        Try
            ' These field lists are shared with other code and are emptied before being refilled
            ' for the new workbook.
            Mul_PriFileFldOrder.Clear()
            EmptyGlobalVariables()
            gCFNum.Clear()
            gCFDate.Clear()
            gCFMoney.Clear()
            gCFStr.Clear()
            gCFAllFields.Clear()
            Try
                Dim rvalue As Object
                Dim rw As Object
                ' Header order comes from row 1 of the primary sheet in the workbook named by s,
                ' walking as many columns as UsedRange spans and skipping blank cells; an interop
                ' error leaves the list partly filled.
                rvalue = Globals.ThisAddIn.Application.Workbooks(System.IO.Path.GetFileName(s)).Worksheets(CboAuthPriFile1.SelectedItem.ToString).UsedRange.Columns.Count
                For rw = 1 To rvalue Step 1
                    If Globals.ThisAddIn.Application.Workbooks(System.IO.Path.GetFileName(s)).Worksheets(CboAuthPriFile1.SelectedItem.ToString).Cells(1, rw).value IsNot Nothing Then
                        Mul_PriFileFldOrder.Add(Globals.ThisAddIn.Application.Workbooks(System.IO.Path.GetFileName(s)).Worksheets(CboAuthPriFile1.SelectedItem.ToString).Cells(1, rw).value)
                    End If
                Next
            Catch ex As Exception
            End Try
            Mul_PriLst.Clear()
            Mul_Seclst.Clear()
            Dim dt As New DataTable
            Dim dtCol As New DataTable
            Dim dtSchema As New DataTable
            Dim i As Integer
            Dim campos As Integer
            Dim fldIdx As Integer
            ' HDR=YES makes the provider read the sheet's first row as column names. An open
            ' failure is ignored here; the schema calls below then throw into the outer handler.
            cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
            Try
                cnn.Open()
            Catch ex As Exception
            End Try
            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Alerts and screen updates are off while the chosen workbook opens. It becomes
                ' the active workbook, whose full path is kept. A failure is shown and rethrown,
                ' and the outer Catch then closes the connection and ends the progress bar.
                Globals.ThisAddIn.Application.Workbooks.Open(xDirect & Wrkbk)
                Sec_WorkBook_Path = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Throw
            End Try
            tabname = CboAuthPriFile1.SelectedItem.ToString
            ' Names with spaces, a leading digit or symbol, or inner punctuation are quoted:
            ' "Sales 2020" becomes 'Sales 2020$', while "Data" becomes Data$.
            If tabname.Contains(" ") Then
                tabname = "'" + tabname + "$'"
            ElseIf tabname.StartsWith("0") Or tabname.StartsWith("1") Or tabname.StartsWith("2") Or tabname.StartsWith("3") Or tabname.StartsWith("4") Or tabname.StartsWith("5") Or tabname.StartsWith("6") Or tabname.StartsWith("7") Or tabname.StartsWith("8") Or tabname.StartsWith("9") Then
                tabname = "'" + tabname + "$'"
            ElseIf tabname.StartsWith("@") Or tabname.StartsWith("!") Or tabname.StartsWith("#") Or tabname.StartsWith("$") Or tabname.StartsWith("%") Or tabname.StartsWith("^") Or tabname.StartsWith("&") Or tabname.StartsWith("*") Or tabname.StartsWith("`") Then
                tabname = "'" + tabname + "$'"
            ElseIf tabname.Contains("-") Or tabname.Contains(".") Or tabname.Contains(",") Or tabname.Contains("@") Or tabname.Contains("!") Or tabname.Contains("#") Or tabname.Contains("$") Or tabname.Contains("%") Or tabname.Contains("^") Or tabname.Contains("&") Or tabname.Contains("*") Or tabname.Contains("`") Then
                tabname = "'" + tabname + "$'"
            Else
                tabname = tabname + "$"
            End If
            dt = cnn.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            For Each tr As DataRow In dt.Rows
                ' When the provider's own table name, stripped of $ and quotes, equals the chosen
                ' sheet, it replaces the guess above; Option Compare Text makes this match
                ' case-insensitive.
                If tr("TABLE_NAME").ToString.Replace("$", "").Replace("'", "") = CboAuthPriFile1.SelectedItem.ToString Then tabname = tr("TABLE_NAME").ToString
            Next
            dtCol = cnn.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
            campos = dtCol.Rows.Count
            ' Pri_FileCount counts every column, including types that no case below accepts.
            Pri_FileCount = campos
            For fldIdx = 0 To dtCol.Rows.Count - 1
                ' i is never assigned, so every pass tests the TABLE_TYPE of row 0 of the table
                ' list.
                If dt.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                    ' Each accepted column goes to Mul_PriLst and gCFAllFields in schema order,
                    ' plus one list for its type. Columns of any other data type are left out of
                    ' all lists.
                    Select Case dtCol.Rows(fldIdx)("DATA_TYPE") ' campo que filtra la columna de tipo de datos
                        Case OleDbType.WChar, OleDbType.LongVarChar, OleDbType.Char, OleDbType.VarWChar
                            Mul_PriLst.Add(dtCol.Rows(fldIdx)("COLUMN_NAME").ToString)
                            gCFStr.Add(dtCol.Rows(fldIdx)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dtCol.Rows(fldIdx)("COLUMN_NAME").ToString)
                        Case OleDbType.Integer, OleDbType.Single, OleDbType.SmallInt, OleDbType.Decimal, OleDbType.Double, OleDbType.Numeric, OleDbType.TinyInt, OleDbType.UnsignedBigInt, OleDbType.UnsignedInt, OleDbType.UnsignedSmallInt, OleDbType.UnsignedTinyInt, OleDbType.BigInt
                            Mul_PriLst.Add(dtCol.Rows(fldIdx)("COLUMN_NAME").ToString)
                            gCFNum.Add(dtCol.Rows(fldIdx)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dtCol.Rows(fldIdx)("COLUMN_NAME").ToString)
                        Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp, 131
                            Mul_PriLst.Add(dtCol.Rows(fldIdx)("COLUMN_NAME").ToString)
                            gCFDate.Add(dtCol.Rows(fldIdx)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dtCol.Rows(fldIdx)("COLUMN_NAME").ToString)
                        Case OleDbType.Currency
                            Mul_PriLst.Add(dtCol.Rows(fldIdx)("COLUMN_NAME").ToString)
                            gCFMoney.Add(dtCol.Rows(fldIdx)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dtCol.Rows(fldIdx)("COLUMN_NAME").ToString)
                    End Select
                End If
            Next fldIdx
            cnn.Close()
            CboAuthSecFile1.Items.Clear()
            ' Excel sheet collections are 1-based. The sheets listed belong to the active
            ' workbook, which is the secondary workbook just opened.
            For i1 As Integer = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                Dim sheetname As String = Nothing
                sheetname = (Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i1).Name)
                sheetname = sheetname.Replace("$", "")
                sheetname = sheetname.Replace("'", "")
                CboAuthSecFile1.Items.Add(sheetname)
            Next
            ' A sheet with the same name as the primary sheet is dropped from the secondary
            ' choices.
            CboAuthSecFile1.Items.Remove(CboAuthPriFile1.SelectedItem.ToString)
            Globals.ThisAddIn.Application.DisplayAlerts = False
            EndProgressBar()
        Catch ex As Exception
            ' Any failure closes the connection and stops the progress bar without showing the
            ' error.
            cnn.Close()
            EndProgressBar()
        End Try
    End Sub
End Class
