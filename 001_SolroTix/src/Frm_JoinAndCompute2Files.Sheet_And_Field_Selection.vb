' Event handlers for a form that pairs a primary and a secondary worksheet of the active workbook,
' picks a join field and output fields, and builds a compute expression from totals of both
' sheets. Choosing a secondary sheet reads its header row through Excel interop and its column
' schema through an OLE DB connection to the workbook file, then fills the field lists and the
' shared SecFileFldOrder, SecLstFld and DisplayFlds lists. Checking fields in CheckedListBox1 or
' CheckedListBox2 copies them to ListBox1 or ListBox2 and takes them out of the output lists;
' CboGroupBy does the same for the join field. The expression is built by clicking ListBox1, then
' an operator in Cbo_ComputeCond, then ListBox2, for example "A.Total_Amount - B.Total_Cost".
' Option Compare Text makes the = comparisons on strings below ignore case.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Linq
Imports Microsoft.Office.Tools
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_JoinAndCompute2Files
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' The modified flag is stored as the string "False", not a Boolean.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        System.GC.Collect()
        ' These run after Close, so Excel is left showing alerts and redrawing whatever they were
        ' set to while the form was open.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The Pro flag is tested first, so if both edition flags are set the Pro help file wins;
        ' with neither set the default help file is used.
        If eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "JoinAndCompute.html")
        ElseIf eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "JoinAndComputeFile.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "JoinAndComputeFile.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using frmTipOfDay As New Frm_TipOftheDay
            frmTipOfDay.ShowDialog()
        End Using
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemove.Click
        Try
            ' With nothing selected the item is Nothing and only a message is shown; any error
            ' from the removal is swallowed by the empty Catch.
            If lstDifferenceFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please Select item", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim j As Integer = lstDifferenceFlds.SelectedIndex
                lstDifferenceFlds.Items.RemoveAt(j)
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Fills the secondary-sheet lists in two passes: header names in sheet order from row 1, then
    ''' column names and types from the OLE DB schema, reordering the displayed lists by the first
    ''' pass when the counts agree.
    ''' </summary>
    Private Sub cboSecondarySheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSecondarySheet.SelectedIndexChanged
        ' Fresh lists on every selection, so fields of a previously chosen sheet never carry over.
        SecFileFldOrder = New ArrayList
        SecLstFld = New ArrayList
        DisplayFlds = New ArrayList
        Try
            Dim rowsCountMain As Object
            Dim k As Object
            rowsCountMain = Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).UsedRange.Columns.Count

            ' Walks row 1 across the used columns and keeps each non-empty header in left-to-right
            ' order; blank header cells are skipped, and an error leaves the list partly filled.
            For k = 1 To rowsCountMain Step 1
                If Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).Cells(1, k).value Is Nothing Then
                Else
                    SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).Cells(1, k).value)
                End If
            Next
        Catch ex As Exception

        End Try
        Dim Conn As New OleDbConnection
        Try
            ' The connection opens the workbook at its saved path, so it reads the file on disk
            ' rather than the open window.
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            CheckedListBox2.Items.Clear()
            ListBox2.Items.Clear()
            Dim PriDT As New DataTable
            Dim SecDT As New DataTable
            Dim i As Integer
            ' HDR=YES makes the first row of each sheet the column names.
            Conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Conn.Open()
            ' Schema of every table the provider exposes in the workbook, used below to find the
            ' chosen sheet's TABLE_TYPE.
            PriDT = Conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            Try

                Dim FisrtChar As String
                Dim FisrtChar2 As String
                FisrtChar = Nothing
                FisrtChar2 = Nothing
                FisrtChar2 = cboSecondarySheet.SelectedItem
                ' A wholly numeric sheet name is accepted as-is; any other name starting with a
                ' digit stops the form after saving the workbook.
                If IsNumeric(FisrtChar2) = True Then
                    GlobalVariable1.setabname = cboSecondarySheet.SelectedItem
                Else
                    FisrtChar = cboSecondarySheet.SelectedItem.Substring(0, 1)
                    If (FisrtChar = "0" Or FisrtChar = "1" Or FisrtChar = "2" Or FisrtChar = "3" Or FisrtChar = "4" Or FisrtChar = "5" Or FisrtChar = "6" Or FisrtChar = "7" Or FisrtChar = "8" Or FisrtChar = "9") Then
                        MessageBox.Show("Secondary sheet name having first character as numeric, So please rename the selected worksheet and perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Me.Close()
                        Return
                    End If
                    GlobalVariable1.setabname = cboSecondarySheet.SelectedItem
                End If
            Catch ex As Exception
            End Try
            ' Turns the sheet name into the provider's table name: "Sheet1" becomes "Sheet1$",
            ' while "Sales Data" becomes "'Sales Data$'" and "123" becomes "'123$'" because names
            ' with spaces or numeric names need single quotes.
            If GlobalVariable1.setabname.Contains(" ") = True Then GlobalVariable1.setabname = "'" & GlobalVariable1.setabname & "$'" Else If IsNumeric(GlobalVariable1.setabname) = True Then GlobalVariable1.setabname = "'" & GlobalVariable1.setabname & "$'" Else GlobalVariable1.setabname = GlobalVariable1.setabname & "$"
            Chk_SecondaryShtFlds.Items.Clear()
            ' Column schema is restricted to the chosen table only.
            SecDT = Conn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.setabname, Nothing})
            For i = 0 To PriDT.Rows.Count - 1
                ' Quotes are trimmed from both sides before comparing, so "'Sales Data$'" matches
                ' either quoted or unquoted entries.
                If PriDT.Rows(i)("TABLE_NAME").ToString.Trim("'"c) = GlobalVariable1.setabname.Trim("'"c) Then Exit For
            Next
            For iRow = 0 To SecDT.Rows.Count - 1
                ' Fields are taken only when the matched schema entry is a plain table.
                If PriDT.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                    ' The first two Case groups of DATA_TYPE codes go into every list, so those
                    ' fields can be totalled and also chosen as output; the later groups go only
                    ' into SecLstFld and Chk_SecondaryShtFlds, so they can be output but not
                    ' totalled; codes in no group are dropped.
                    Select Case SecDT.Rows(iRow)("DATA_TYPE")
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            CheckedListBox2.Items.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                            ListBox2.Items.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                            SecLstFld.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                            DisplayFlds.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                            Chk_SecondaryShtFlds.Items.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                        Case 6
                            CheckedListBox2.Items.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                            ListBox2.Items.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                            SecLstFld.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                            DisplayFlds.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                            Chk_SecondaryShtFlds.Items.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                        Case 130, 201, 129, 202
                            SecLstFld.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                            Chk_SecondaryShtFlds.Items.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                        Case 7, 133, 135, 131
                            SecLstFld.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                            Chk_SecondaryShtFlds.Items.Add(SecDT.Rows(iRow)("COLUMN_NAME").ToString)
                    End Select
                End If
            Next
            Conn.Close()
            ' Only when the schema returned as many columns as there are headers are the two
            ' total-field lists rebuilt in sheet order; for headers Qty, Item, Rate with
            ' DisplayFlds {Rate, Qty} the lists become Qty, Rate.
            If SecLstFld.Count = SecFileFldOrder.Count Then
                CheckedListBox2.Items.Clear()
                ListBox2.Items.Clear()
                For i = 0 To SecFileFldOrder.Count - 1
                    If DisplayFlds.Contains(SecFileFldOrder(i).ToString) = True Then
                        CheckedListBox2.Items.Add(SecFileFldOrder(i).ToString)
                        ListBox2.Items.Add(SecFileFldOrder(i).ToString)
                    End If
                Next
            End If
        Catch x As Exception
            ' Errors are shown to the user, and Finally closes the connection either way.
            MessageBox.Show(x.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Formats the header row: selects from A1 to the last contiguous filled cell to its right, so
    ''' a blank header cell ends the range early.
    ''' </summary>
    Private Sub Alignment()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Excel.Constants.xlBoth
            .VerticalAlignment = Excel.Constants.xlCenter
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Excel.Constants.xlContext
            .MergeCells = False
        End With

        ' This block runs after the first one, so the header cells end up centred both ways.
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Excel.Constants.xlCenter
            .VerticalAlignment = Excel.Constants.xlCenter
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Excel.Constants.xlContext
            .MergeCells = False
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            ' A solid fill in this colour marks the header cells.
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        ' Leaves A2 selected, so the user's previous selection is not restored.
        Globals.ThisAddIn.Application.Range("A2").Select()
    End Sub

    ''' <summary>
    ''' Rebuilds ListBox1 and lstAuthNumPriFlds from all checked primary fields on each change, so
    ''' they always mirror the current checks in list order.
    ''' </summary>
    Private Sub CheckedListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged
        'primary
        ListBox1.Items.Clear()
        lstAuthNumPriFlds.Items.Clear()
        For i = 0 To CheckedListBox1.Items.Count - 1
            If CheckedListBox1.GetItemChecked(i) = True Then

                If ListBox1.Items.Contains(CheckedListBox1.Items.Item(i).ToString) = True Then
                Else
                    ListBox1.Items.Add(CheckedListBox1.Items.Item(i).ToString)
                End If
                ' A totalled field leaves the primary output list; unchecking it later does not
                ' add it back.
                Chk_PrimaryShtFlds.Items.Remove(CheckedListBox1.Items.Item(i).ToString)
                ' The "Total_" prefix matches the names used in the expression built by ListBox1
                ' and ListBox2.
                lstAuthNumPriFlds.Items.Add("Total_" & CheckedListBox1.Items.Item(i).ToString)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same rebuild as the primary side, for the secondary sheet's fields.
    ''' </summary>
    Private Sub CheckedListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox2.SelectedIndexChanged
        'secondary
        ListBox2.Items.Clear()
        lstAuthSecNumFlds.Items.Clear()
        For i = 0 To CheckedListBox2.Items.Count - 1
            If CheckedListBox2.GetItemChecked(i) = True Then
                If ListBox2.Items.Contains(CheckedListBox2.Items.Item(i).ToString) = True Then
                Else
                    ListBox2.Items.Add(CheckedListBox2.Items.Item(i).ToString)
                End If
                Chk_SecondaryShtFlds.Items.Remove(CheckedListBox2.Items.Item(i).ToString)
                lstAuthSecNumFlds.Items.Add("Total_" & CheckedListBox2.Items.Item(i).ToString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Makes the list act as single choice: clicking an item unchecks all others and checks it, and
    ''' clicking the item recorded in LastCheckedItem clears every check.
    ''' </summary>
    Private Sub lstGrpSelFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstGrpSelFlds.SelectedIndexChanged
        Try
            If LastCheckedItem = lstGrpSelFlds.SelectedIndex Then

                For i = 0 To lstGrpSelFlds.Items.Count - 1
                    lstGrpSelFlds.SetItemChecked(i, False)
                Next
                Exit Sub
            End If
            For i = 0 To lstGrpSelFlds.Items.Count - 1
                lstGrpSelFlds.SetItemChecked(i, False)
            Next
            ' With no selection the index is -1, this throws, and the empty Catch ignores it.
            lstGrpSelFlds.SetItemChecked(lstGrpSelFlds.SelectedIndex, True)
            LastCheckedItem = lstGrpSelFlds.SelectedIndex
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Passes the primary output list to SelectAll or UnSelectAll according to the check box state.
    ''' </summary>
    Private Sub Chk_SelectAllPrimaryFlds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAllPrimaryFlds.CheckedChanged
        If Chk_SelectAllPrimaryFlds.Checked = True Then
            SelectAll(Chk_PrimaryShtFlds)
        ElseIf Chk_SelectAllPrimaryFlds.Checked = False Then
            UnSelectAll(Chk_PrimaryShtFlds)
        End If
    End Sub
    Private Sub Chk_SelectAllSecondaryFlds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAllSecondaryFlds.CheckedChanged
        If Chk_SelectAllSecondaryFlds.Checked = True Then
            SelectAll(Chk_SecondaryShtFlds)
        ElseIf Chk_SelectAllSecondaryFlds.Checked = False Then
            UnSelectAll(Chk_SecondaryShtFlds)
        End If
    End Sub
    ''' <summary>
    ''' Join fields last removed from each output list, kept so they can be put back; Nothing when
    ''' the chosen field was not in that list.
    ''' </summary>
    Private prevGroupByPrimary As String = Nothing
    Private prevGroupBySecondary As String = Nothing

    ''' <summary>
    ''' The join field is taken out of both output lists so it cannot also be chosen as an output
    ''' column. The field taken out for the previous join field is put back first.
    ''' </summary>
    Private Sub CboGroupBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboGroupBy.SelectedIndexChanged
        Dim selectedField As String = Nothing
        selectedField = CboGroupBy.SelectedItem.ToString
        ' Restores the earlier join field before removing the new one, so at most one join field
        ' is missing from the list at a time.
        If prevGroupByPrimary IsNot Nothing AndAlso Not Chk_PrimaryShtFlds.Items.Contains(prevGroupByPrimary) Then Chk_PrimaryShtFlds.Items.Add(prevGroupByPrimary)
        ' Recorded only if present, so a field that was never in the list is not added on the next
        ' change.
        prevGroupByPrimary = If(Chk_PrimaryShtFlds.Items.Contains(selectedField), selectedField, Nothing)
        Chk_PrimaryShtFlds.Items.Remove(selectedField)
        Try
            ' Restored only if it belongs to the current secondary sheet, so after the sheet
            ' changes a field from the old sheet is not added; any error here is swallowed and the
            ' primary update still stands.
            If prevGroupBySecondary IsNot Nothing AndAlso SecLstFld.Contains(prevGroupBySecondary) AndAlso Not Chk_SecondaryShtFlds.Items.Contains(prevGroupBySecondary) Then Chk_SecondaryShtFlds.Items.Add(prevGroupBySecondary)
            prevGroupBySecondary = If(Chk_SecondaryShtFlds.Items.Contains(selectedField), selectedField, Nothing)
            Chk_SecondaryShtFlds.Items.Remove(selectedField)
        Catch

        End Try
    End Sub
    Private Sub cboSecondarySheet_KeyDown(sender As Object, e As KeyEventArgs) Handles cboSecondarySheet.KeyDown
        ' Closes the drop-down on any key press, so typing does not leave the list open.
        cboSecondarySheet.DroppedDown = False
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Try
            ' A click on a primary field starts a new expression, replacing any text already
            ' there, e.g. "A.Total_Amount".
            Txt_SelectedComputeCond.Text = "A." & "Total_" & ListBox1.SelectedItem.ToString
        Catch
        End Try
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        Try
            If ListBox2.SelectedIndex = -1 Then Exit Sub
            ' The check only looks for any operator anywhere in the text, so once one is present
            ' further B terms can be appended.
            If Txt_SelectedComputeCond.Text.Contains("+") Or Txt_SelectedComputeCond.Text.Contains("-") Or Txt_SelectedComputeCond.Text.Contains("*") Or Txt_SelectedComputeCond.Text.Contains("/") Then
            Else
                MessageBox.Show("Please select atleast one arithmetic operator.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Appends the secondary term with a leading space, e.g. "A.Total_Amount -" becomes
            ' "A.Total_Amount - B.Total_Cost".
            Txt_SelectedComputeCond.Text = Txt_SelectedComputeCond.Text & " B." & "Total_" & ListBox2.SelectedItem.ToString
        Catch
        End Try
    End Sub

    Private Sub Cbo_ComputeCond_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_ComputeCond.SelectedIndexChanged
        Try
            ' A blank item adds nothing; any other operator is appended after a space, e.g.
            ' "A.Total_Amount" becomes "A.Total_Amount -".
            If Cbo_ComputeCond.SelectedItem = "" Then
            Else
                Txt_SelectedComputeCond.Text = Txt_SelectedComputeCond.Text & " " & Cbo_ComputeCond.SelectedItem
            End If
        Catch
        End Try
    End Sub
End Class
