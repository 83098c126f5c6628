' Builds the list of worksheets whose columns match the primary sheet, and runs the consolidation
' form's select-all, reordering, output-location and filter controls.
' Fetch_Matching_Sheets_And_Load_in_CheckBox2 works through each sheet name in Cbo_SecondaryFile.
' For each one it reads the header row through the Excel object model. It then reads the column
' schema of that sheet and of GlobalVariable1.tabname over an ACE OLE DB connection to the
' workbook at s. When the sorted column names agree, the sheet goes into Chlb_MB_SecSht.
' Form-level lists are cleared or extended for each sheet, and Option Compare Text makes the =
' string comparisons here ignore case.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_Consolidate
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Any exception for one sheet is swallowed by the inner Catch, so that sheet is left out and
    ''' the loop moves on to the next one.
    ''' </summary>
    Private Sub Fetch_Matching_Sheets_And_Load_in_CheckBox2()
        Dim tableIndex As Integer

        Try

            For k As Integer = 0 To Cbo_SecondaryFile.Items.Count - 1
                Mul_SecFileFldOrder.Clear()
                ' The connection is created before the inner Try so that the Finally block always
                ' has an object to close, even when the failure comes before the real connection
                ' string is set.
                Dim cnn3 As New OleDbConnection
                Try

                    ' The header is read from row 1, columns 1 through the used range's column
                    ' count, and empty cells are skipped. Mul_SecFileFldOrder therefore keeps the
                    ' sheet's own left-to-right field order for display later.
                    Dim getfldCount1 = Globals.ThisAddIn.Application.Worksheets(Cbo_SecondaryFile.Items(k).ToString).UsedRange.Columns.Count

                    For getFld1 = 1 To getfldCount1
                        Dim ColNameroll = Globals.ThisAddIn.Application.Worksheets(Cbo_SecondaryFile.Items(k).ToString()).Cells(1, getFld1)
                        If ColNameroll.value IsNot Nothing Then
                            Mul_SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecondaryFile.Items(k).ToString()).Cells(1, getFld1).value)
                        End If
                    Next

                    Mul_lstSelFlds.Items.Clear()
                    Mul_PriLst.Clear()
                    Mul_Seclst.Clear()
                    Dim dt As New DataTable
                    Dim dt1 As New DataTable
                    Dim dt2 As New DataTable
                    ' HDR=YES makes the provider treat the first row as column names, so the
                    ' COLUMN_NAME values below are the header texts.
                    cnn3 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    cnn3.Open()
                    dt = cnn3.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

                    Dim secColumnCount As Integer
                    Dim priColumnCount As Integer

                    ' OLE DB names a sheet table as name followed by $. The name is wrapped in
                    ' single quotes when it contains a space or punctuation, or starts with a
                    ' digit or symbol. For example, "Sales 2" becomes 'Sales 2$' and "Data"
                    ' becomes Data$.
                    setabname = Cbo_SecondaryFile.Items(k).ToString
                    If setabname.Contains(" ") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.StartsWith("0") Or setabname.StartsWith("1") Or setabname.StartsWith("2") Or setabname.StartsWith("3") Or setabname.StartsWith("4") Or setabname.StartsWith("5") Or setabname.StartsWith("6") Or setabname.StartsWith("7") Or setabname.StartsWith("8") Or setabname.StartsWith("9") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.StartsWith("@") Or setabname.StartsWith("!") Or setabname.StartsWith("#") Or setabname.StartsWith("$") Or setabname.StartsWith("%") Or setabname.StartsWith("^") Or setabname.StartsWith("&") Or setabname.StartsWith("*") Or setabname.StartsWith("`") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.Contains("-") Or setabname.Contains(".") Or setabname.Contains(",") Or setabname.Contains("@") Or setabname.Contains("!") Or setabname.Contains("#") Or setabname.Contains("$") Or setabname.Contains("%") Or setabname.Contains("^") Or setabname.Contains("&") Or setabname.Contains("*") Or setabname.Contains("`") Then
                        setabname = "'" & setabname & "$'"
                    Else
                        setabname = setabname & "$"
                    End If

                    ' dt1 holds one row per column of the secondary sheet, so its row count is the
                    ' secondary column count compared below.
                    dt1 = cnn3.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                    secColumnCount = dt1.Rows.Count

                    dt2 = cnn3.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.tabname, Nothing})
                    priColumnCount = dt2.Rows.Count
                    ' Only primary columns whose OLE DB DATA_TYPE code is in this list go into
                    ' Mul_PriLst. Columns of any other type are left out of the comparison.
                    For fp As Integer = 0 To dt2.Rows.Count - 1
                        Select Case dt2.Rows(fp)("DATA_TYPE")
                            Case 130, 201, 129, 202, 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20, 7, 133, 135, 6
                                Mul_PriLst.Add(dt2.Rows(fp)("COLUMN_NAME").ToString)
                        End Select
                    Next

                    ' Sheets with a different number of columns fall through to jum1 and are never
                    ' added. The secondary column names are only gathered when the counts are
                    ' equal.
                    If priColumnCount = secColumnCount Then
                        For j = 0 To dt1.Rows.Count - 1
                            ' tableIndex stays at its default of 0. The type tested here is
                            ' therefore that of the first row of the table schema, the same for
                            ' every column j.
                            If dt.Rows(tableIndex)("TABLE_TYPE").ToString = "TABLE" Then


                                Select Case dt1.Rows(j)("DATA_TYPE")
                                    Case 130, 201, 129, 202
                                        Mul_Seclst.Add(dt1.Rows(j)("COLUMN_NAME").ToString)
                                    Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                                        Mul_Seclst.Add(dt1.Rows(j)("COLUMN_NAME").ToString)
                                    Case 7, 133, 135, 131
                                        Mul_Seclst.Add(dt1.Rows(j)("COLUMN_NAME").ToString)
                                    Case 6
                                        Mul_Seclst.Add(dt1.Rows(j)("COLUMN_NAME").ToString)
                                        ' Columns of type 6 are also recorded in AppField, which
                                        ' keeps growing across sheets because this method never
                                        ' clears it.
                                        AppField.Add(dt1.Rows(j)("COLUMN_NAME").ToString)
                                    Case Else
                                End Select
                            End If

                        Next j

                        ' Both lists are sorted so that column order does not matter. Walking
                        ' index m then pairs equal names, and the first unequal pair jumps to
                        ' jum1.
                        Mul_PriLst.Sort()
                        Mul_Seclst.Sort()
                        For m As Integer = 0 To Mul_PriLst.Count - 1
                            ' If Mul_Seclst is shorter than Mul_PriLst, Item(m) throws, and the
                            ' inner Catch drops this sheet.
                            If Mul_PriLst.Item(m) = Mul_Seclst.Item(m) Then
                                ' The selected-fields list is filled only when m reaches an entry
                                ' equal to the last primary name and the two last names agree. For
                                ' example, primary {Name, ID} and secondary {ID, Name} both sort
                                ' to {ID, Name}. Both pairs match, and at m = 1 the list is filled
                                ' with two items.
                                If Mul_PriLst.Item(m) = Mul_PriLst.Item(Mul_PriLst.Count - 1) And Mul_PriLst.Item(Mul_PriLst.Count - 1) = Mul_Seclst.Item(Mul_Seclst.Count - 1) Then
                                    Mul_lstSelFlds.Items.Clear()
                                    For i = 0 To Mul_Seclst.Count - 1
                                        Mul_lstSelFlds.Items.Add(Mul_Seclst.Item(i))
                                    Next
                                End If
                            Else
                                GoTo jum1
                            End If

                        Next m
                        Dim ItemCount As Integer = Mul_lstSelFlds.Items.Count
                        ' The count check confirms the fill happened. After that, the list is
                        ' refilled in header order from Mul_SecFileFldOrder, so the sorted names
                        ' are not what the user sees. With an empty Mul_PriLst both counts are 0,
                        ' so the sheet is still added.
                        If ItemCount = Mul_PriLst.Count Then
                            Chlb_MB_SecSht.Items.Add(Cbo_SecondaryFile.Items(k).ToString)
                            Mul_lstSelFlds.Items.Clear()
                            For i = 0 To Mul_SecFileFldOrder.Count - 1
                                Mul_lstSelFlds.Items.Add(Mul_SecFileFldOrder.Item(i).ToString)
                            Next

                        End If
                        ' Mul_AppendTBlList gets each quoted table name at most once, but
                        ' AryValidation gets it again on every call.
                        If Mul_AppendTBlList.Contains(setabname) Then
                        Else
                            Mul_AppendTBlList.Add(setabname)
                        End If

                        AryValidation.Add(setabname)
                        GoTo one
                    End If
jum1:
                    ' Continue For leaves the inner Try, so the Finally block closes the
                    ' connection before the next sheet is tried.
                    Continue For
one:
                    cnn3.Close()

                Catch ex As Exception
                Finally
                    cnn3.Close()
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_MB_SumFld_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_MB_SumFld_SelectAll.CheckedChanged
        If Chk_MB_SumFld_SelectAll.Checked = True Then
            SelectAll(Chlb_MB_SumFld)
        ElseIf Chk_MB_SumFld_SelectAll.Checked = False Then
            UnSelectAll(Chlb_MB_SumFld)

        End If

    End Sub

    Private Sub Rb_ActWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ActWorkbook.CheckedChanged
        ' Writing into the active workbook needs no output location, so the path and name controls
        ' are hidden and Chk_SourceFile is unchecked. The new-workbook handler reverses each of
        ' these settings.
        If Rb_ActWorkbook.Checked = True Then
            Chk_SourceFile.Visible = False
            Chk_SourceFile.Checked = False
            Txt_WorkBookName.Visible = False
            Btn_Selectpath.Visible = False
            Txt_FolderPath.Visible = False
            Label8.Visible = False
        End If
    End Sub

    Private Sub Rb_NewWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        If Rb_NewWorkbook.Checked = True Then
            Chk_SourceFile.Visible = True
            Chk_SourceFile.Checked = True
            Txt_WorkBookName.Visible = True
            Btn_Selectpath.Visible = True
            Txt_FolderPath.Visible = True
            Label8.Visible = True
        End If
    End Sub

    Private Sub Btn_Selectpath_Click(sender As Object, e As EventArgs) Handles Btn_Selectpath.Click
        If Rb_NewWorkbook.Checked = True Then
            ' Txt_FolderPath takes SelectedPath whichever button closes the dialog.
            FolderBrowserDialog1.ShowDialog()
            Txt_FolderPath.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Btn_Summary_Up_Click(sender As Object, e As EventArgs)

        Try
            ' The test compares item values rather than indexes, so a later item whose text equals
            ' the first item's also stops the move. With no selection or an empty list, the index
            ' arithmetic throws and the empty Catch hides it.
            If Chlb_SummaryFld.SelectedItem = Chlb_SummaryFld.Items(0) Then
                Exit Sub
            Else
                ' The move is done by inserting a copy of the item above just below the selection
                ' and then removing the item at SelectedIndex - 1, followed by re-checking and
                ' re-selecting by index.
                Chlb_SummaryFld.Items.Insert(Chlb_SummaryFld.SelectedIndex + 1, Chlb_SummaryFld.Items(Chlb_SummaryFld.SelectedIndex - 1)) ' use insert() function for this.

                Chlb_SummaryFld.Items.RemoveAt(Chlb_SummaryFld.SelectedIndex - 1)  'use RemoveAt() function.

                Chlb_SummaryFld.SetItemChecked(Chlb_SummaryFld.SelectedIndex + 1, True)
                Chlb_SummaryFld.SelectedIndex = Chlb_SummaryFld.SelectedIndex + 1  'increase of current selected item index.
            End If
        Catch

        End Try
    End Sub

    Private Sub Btn_Summary_Down_Click(sender As Object, e As EventArgs)
        Try
            Dim intcnt As Integer
            intcnt = Chlb_SummaryFld.Items.Count - 1
            ' This is the mirror of the up button. A selected item whose text equals the last
            ' item's text does not move, and index errors are swallowed by the Catch.
            If Chlb_SummaryFld.SelectedItem = Chlb_SummaryFld.Items(intcnt) Then
                Exit Sub

            Else
                ' A copy of the item below is inserted at the selected position, and the original
                ' is then removed at SelectedIndex + 1.
                Chlb_SummaryFld.Items.Insert(Chlb_SummaryFld.SelectedIndex, Chlb_SummaryFld.Items(Chlb_SummaryFld.SelectedIndex + 1)) ' use insert() function for this.

                Chlb_SummaryFld.Items.RemoveAt(Chlb_SummaryFld.SelectedIndex + 1) 'use RemoveAt() function.

                Chlb_SummaryFld.SetItemChecked(Chlb_SummaryFld.SelectedIndex - 1, True)
                Chlb_SummaryFld.SelectedIndex = Chlb_SummaryFld.SelectedIndex - 1 'decrease of current selected item index.
            End If
        Catch

        End Try

    End Sub

    Private Sub Chk_Input_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Input_SelectAll.CheckedChanged
        Try
            If Chk_Input_SelectAll.Checked = True Then
                SelectAll(Chlb_SecondarySheet)
            ElseIf Chk_Input_SelectAll.Checked = False Then
                UnSelectAll(Chlb_SecondarySheet)

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog once it closes.
        Using frm8 As New Frm_TipOftheDay
            frm8.ShowDialog()
        End Using

    End Sub

    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click

        Try
            ' When TabPage2 is clicked, the primary-sheet combo is preselected with AVSheet before
            ' GetWorkbook runs.
            If TabControl1.SelectedTab.Name = "TabPage2" Then
                Cbo_MB_PriSht.Focus()
                Cbo_MB_PriSht.SelectedItem = AVSheet
                GetWorkbook()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Chk_WorkBookSelection_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_WorkBookSelection.CheckedChanged
        If Chk_WorkBookSelection.Checked = True Then
            ' Each item is checked and selected in turn, so the last item ends up as the selected
            ' one.
            For i = 0 To Chlb_MultipleWorkbook.Items.Count - 1
                Chlb_MultipleWorkbook.SetItemChecked(i, True)
                Chlb_MultipleWorkbook.SelectedItem = Chlb_MultipleWorkbook.Items(i).ToString
            Next
        Else
            UnSelectAll(Chlb_MultipleWorkbook)
        End If

    End Sub


    Private Sub Chk_WrhSht_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_WrhSht_SelectAll.CheckedChanged
        If Chk_WrhSht_SelectAll.Checked = True Then
            SelectAll(Chlb_MB_SecSht)
        Else
            UnSelectAll(Chlb_MB_SecSht)
        End If

    End Sub

    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim frm9 As New FrmAnaliticalFilter
        frm9.ShowDialog()
        ' gSoAPAnalyticalFilter is read only after ShowDialog returns, and only then is the dialog
        ' disposed.
        txtCondition.Text = gSoAPAnalyticalFilter
        frm9.Dispose()
    End Sub

End Class
