' Builds the settings of a multi-sheet comparison form. Four buttons reorder the checked list
' cboSecondarySheet, and two radio handlers switch between the manual and auto panels, renumber
' the step captions and clear or refill the option lists. CalculatePercentage reads the active
' sheet's header row and sums each column named in Ary_CalcPercentage through OLE DB. It then
' builds a query that returns every column plus each chosen column as a percentage of its total,
' stores it in gREQryStr and loads the bound result into a sheet. Btn_Equal records sheet pairs in
' the shared lists Manual_Condition, Manual_CondPriSheets and Manual_CondSecSheets, and
' Btn_ShowCond opens a dialog only when at least one pair exists. With Option Compare Text, string
' comparisons here ignore case.
Option Compare Text

Partial Public Class Frm_CompareMultipleSheets
   Inherits System.Windows.Forms.Form

   Private Sub Btn_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Up.Click
      Try
         ' The top check compares item text, so any item whose text equals the first one also
         ' counts as already at the top. An empty list or no selection makes an index throw, and
         ' the empty Catch swallows it.
         If cboSecondarySheet.SelectedItem = cboSecondarySheet.Items(0) Then Exit Sub
         ' Swaps the selection with its upper neighbour by copying and then deleting. Example:
         ' with the selection at index 3, a copy of index 2 is inserted at 4 and the original at 2
         ' is removed, leaving the selected item at 2 and the neighbour at 3.
         cboSecondarySheet.Items.Insert(cboSecondarySheet.SelectedIndex + 1, cboSecondarySheet.Items(cboSecondarySheet.SelectedIndex - 1))
         cboSecondarySheet.Items.RemoveAt(cboSecondarySheet.SelectedIndex - 1)
         cboSecondarySheet.SetItemChecked(cboSecondarySheet.SelectedIndex, True)
         ' Assigning the index to itself re-applies the selection after the list was edited.
         cboSecondarySheet.SelectedIndex = cboSecondarySheet.SelectedIndex
      Catch
      End Try
   End Sub

   Private Sub Btn_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Down.Click
      Try
         Dim iLast As Integer = cboSecondarySheet.Items.Count - 1
         If cboSecondarySheet.SelectedItem = cboSecondarySheet.Items(iLast) Then Exit Sub
         ' Mirror of the move up. Example: with the selection at 3, a copy of index 4 is inserted
         ' at 3, which pushes the selected item to 4. The old neighbour, now at 5, is then
         ' removed, so the neighbour ends at 3 and the selected item at 4.
         cboSecondarySheet.Items.Insert(cboSecondarySheet.SelectedIndex, cboSecondarySheet.Items(cboSecondarySheet.SelectedIndex + 1))
         cboSecondarySheet.Items.RemoveAt(cboSecondarySheet.SelectedIndex + 1)
         cboSecondarySheet.SetItemChecked(cboSecondarySheet.SelectedIndex, True)
         cboSecondarySheet.SelectedIndex = cboSecondarySheet.SelectedIndex
      Catch ex As Exception
      End Try
   End Sub

   Private Sub Btn_FullUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FullUp.Click
      Try
         If cboSecondarySheet.SelectedItem = cboSecondarySheet.Items(0) Then Exit Sub
         ' Inserting a copy at 0 pushes the original down one place before it is removed, and the
         ' moved item is then checked and selected at the top.
         cboSecondarySheet.Items.Insert(0, cboSecondarySheet.Items(cboSecondarySheet.SelectedIndex))
         cboSecondarySheet.Items.RemoveAt(cboSecondarySheet.SelectedIndex)
         cboSecondarySheet.SetItemChecked(0, True)
         cboSecondarySheet.SelectedIndex = 0
      Catch
      End Try
   End Sub

   Private Sub Btn_FullDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FullDown.Click
      Try
         Dim iLast As Integer = cboSecondarySheet.Items.Count - 1
         If cboSecondarySheet.SelectedItem = cboSecondarySheet.Items(iLast) Then Exit Sub
         ' Inserting at iLast + 1 appends the copy. After the original is removed the list regains
         ' its old length, so the copy sits at iLast.
         cboSecondarySheet.Items.Insert(iLast + 1, cboSecondarySheet.Items(cboSecondarySheet.SelectedIndex))
         cboSecondarySheet.Items.RemoveAt(cboSecondarySheet.SelectedIndex)
         cboSecondarySheet.SetItemChecked(iLast, True)
         cboSecondarySheet.SelectedIndex = iLast
      Catch
      End Try
   End Sub

   Private Sub Rb_Manual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Manual.CheckedChanged, Rb_Manual.Click
      If Rb_Manual.Checked Then
         Grp_ManualOption.Visible = True
         Grp_AutoOption.Visible = False

         Label1.Visible = False
         Label5.Visible = False
         GroupBox1.Visible = False
         Rb_Sequencial.Checked = False
         Label13.Text = "STEP 5:"
         Label12.Text = "STEP 6:"
         Label16.Text = "STEP 7:"

         ' Leaving auto mode drops the group-by fields and both single-choice lists, so switching
         ' back must refill them. The auto handler refills CboGroupBy from gCFOrderFields.
         CboGroupBy.Items.Clear()
         CheckedListBox1.Items.Clear()
         CheckedListBox2.Items.Clear()
      ElseIf Rb_Auto.Checked Then
         Grp_AutoOption.Visible = True
         Grp_ManualOption.Visible = False
         Label1.Visible = True
         Label5.Visible = True
         GroupBox1.Visible = True
         Rb_Sequencial.Checked = True
         Label13.Text = "STEP 4:"
         Label12.Text = "STEP 5:"
         Label16.Text = "STEP 6:"
      End If
   End Sub

   Private Sub Rb_Auto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Auto.CheckedChanged, Rb_Auto.Click
      Try
         If Rb_Auto.Checked Then
            CboGroupBy.Items.Clear()
            ' Lists the group-by choices in the order held in gCFOrderFields. An empty collection
            ' leaves the combo empty.
            For i As Integer = 0 To gCFOrderFields.Count - 1
               CboGroupBy.Items.Add(gCFOrderFields(i))
            Next
            Opt_Both.Checked = True
            Grp_AutoOption.Visible = True
            Grp_ManualOption.Visible = False
            Label1.Visible = True
            Label5.Visible = True
            GroupBox1.Visible = True
            Rb_Sequencial.Checked = True
            Label13.Text = "STEP 5:"
            Label12.Text = "STEP 6:"
            Label16.Text = "STEP 7:"
         ElseIf Rb_Manual.Checked Then
            Grp_ManualOption.Visible = True
            Grp_AutoOption.Visible = False
            Label1.Visible = False
            Label5.Visible = False
            GroupBox1.Visible = False
            Rb_Sequencial.Checked = False
            Label13.Text = "STEP 6:"
            Label12.Text = "STEP 7:"
            Label16.Text = "STEP 8:"
            CboGroupBy.Items.Clear()
            CheckedListBox1.Items.Clear()
            CheckedListBox2.Items.Clear()
         End If

      Catch ex As Exception
      End Try
   End Sub

   Private Sub CheckedListBox1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListBox1.ItemCheck
      ' Keeps at most one item checked. Unchecking the others raises ItemCheck again with
      ' Unchecked, which this test ignores, so the loop does not recurse.
      If e.NewValue = CheckState.Checked Then
         For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            If i <> e.Index Then
               CheckedListBox1.SetItemChecked(i, False)
            End If
         Next
      End If
   End Sub

   Private Sub CheckedListBox2_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListBox2.ItemCheck
      If e.NewValue = CheckState.Checked Then
         For i As Integer = 0 To CheckedListBox2.Items.Count - 1
            If i <> e.Index Then
               CheckedListBox2.SetItemChecked(i, False)
            End If
         Next
      End If
   End Sub

   Private Sub CalculatePercentage()

      Dim AcSheetName As String = Nothing

      AcSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name

      Dim colHeads As ArrayList = New ArrayList
      Dim objcmd As OleDb.OleDbCommand
      Dim ObjConn As OleDb.OleDbConnection
      Dim StrSql As String
      Dim ObjDR As OleDb.OleDbDataReader

      Try

         ' Screen updating is switched off before the header row is read cell by cell.
         Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
         Globals.ThisAddIn.Application.ScreenUpdating = False
         Dim totalColums As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
         Dim HeaderValue As String = Nothing
         ' Reads row 1 for as many columns as the used range spans, collecting one header per
         ' column.
         For count = 1 To totalColums
            Dim HeaderCell = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, count)
            ' An empty header cell adds Nothing, which is left out of the column list further
            ' down.
            HeaderValue = HeaderCell.Value
            colHeads.Add(HeaderValue)
         Next

      Catch ex As Exception
      End Try

      'Open the Active Sheet to retun the Column Value
      ObjConn = New OleDb.OleDbConnection
      ' In demo mode the query runs against a fixed Access database. Otherwise it runs on the
      ' workbook at the path already held in s, and HDR=YES makes row 1 supply the column names
      ' used in the SQL.
      If gREeCAATDemo = True Then
         ObjConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
      Else
         ObjConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
      End If
      ObjConn.Open()
      StrSql = ""
      Dim ColumnValues As New ArrayList
      Dim AryStrSql As String = ""
      ' Example: Ary_CalcPercentage holding [Amt] and [Tax] gives "Sum([Amt]),Sum([Tax])" once the
      ' trailing comma is trimmed.
      For i As Integer = 0 To Ary_CalcPercentage.Count - 1
         AryStrSql = AryStrSql & "Sum(" & Ary_CalcPercentage(i).ToString & "),"
      Next
      AryStrSql = AryStrSql.TrimEnd(",")
      Try
         StrSql = "Select " & AryStrSql & " from [" & AcSheetName & "$]"
         objcmd = New OleDb.OleDbCommand(StrSql, ObjConn)
         ObjDR = objcmd.ExecuteReader
         ' An aggregate query returns one row, so a single Read is enough. The totals land in
         ' ColumnValues in the same order as Ary_CalcPercentage.
         ObjDR.Read().ToString()
         For j As Integer = 1 To ObjDR.FieldCount
            ' Each total is converted to Double from its text, so a fractional sum keeps its
            ' decimals. An empty column sums to DBNull, whose empty text fails the conversion
            ' and jumps to the Catch.
            Dim col_val As Double = ObjDR(j - 1).ToString
            ColumnValues.Add(col_val)
         Next
         ObjDR.Close()
      Catch ex As Exception
         ' Any failure while summing closes the connection, stops the progress bar and restores
         ' the cursor before leaving.
         ObjConn.Close()
         EndProgressBar()
         Me.Cursor = Cursors.Default
         Exit Sub
      End Try
      ObjConn.Close()

      GFName = "CMF_CalculatePercentage"
      ' s is refreshed with the active workbook's path only after the query has used its previous
      ' value.
      s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName()

      Try
         Dim Str_ColNames As String = Nothing
         Dim Str_Perc As String = Nothing

         For colcount As Integer = 0 To colHeads.Count - 1
            If colHeads(colcount) IsNot Nothing Then Str_ColNames = Str_ColNames & colHeads(colcount).ToString & ","
         Next
         ' The trim leaves a comma-separated list of the non-empty headers, used as the plain
         ' columns of the result.
         Str_ColNames = Str_ColNames.TrimEnd(",")

         For AryCount As Integer = 0 To Ary_CalcPercentage.Count - 1
            Dim HeaderName As String = Nothing
            Dim HeaderVal As String = Nothing
            HeaderName = Ary_CalcPercentage(AryCount).ToString
            ' Brackets are removed so the alias reads like Perc_Amt rather than Perc_[Amt].
            HeaderName = HeaderName.Replace("[", "")
            HeaderName = HeaderName.Replace("]", "")

            HeaderVal = ColumnValues(AryCount)
            ' Dropping the minus sign divides by the total's absolute value. Example: a total of
            ' -250 becomes 250, so a row value of 50 yields 50*100/250 = 20.
            HeaderVal = HeaderVal.Replace("-", "")
            ' A zero total would divide by zero in SQL, so that column's percentage is returned as
            ' Null instead.
            If CDbl(HeaderVal) = 0 Then
               Str_Perc = Str_Perc & "Null as [Perc_" & HeaderName & "],"
            Else
               Str_Perc = Str_Perc & HeaderName & "*100/" & HeaderVal & " as [Perc_" & HeaderName & "],"
            End If
         Next
         Str_Perc = Str_Perc.TrimEnd(",")

         Dim str As String = Nothing
         ' Example: headers A, Amt and a total of 500 give "SELECT A,Amt,Amt*100/500 as [Perc_Amt]
         ' FROM [Sheet1$]".
         str = "SELECT " & Str_ColNames & "," & Str_Perc & " FROM [" & AcSheetName & "$]"
         gREQryStr = str

         Dim ObjNavigate As New FrmNavigate
         StartProgressBar()
         With ObjNavigate
            'Result binding can be normal or early binding
            If FrmResultsEarlyBinding() = True Then
               ' An empty first table in cDs stops here with a message instead of writing an empty
               ' sheet.
               If cDs.Tables(0).Rows.Count = 0 Then
                  EndProgressBar()
                  MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                  Exit Sub
               End If
               'Funtion to Load Data in Excel Sheet
               Load_to_Excel_Sheet_Perc()
               EndProgressBar()
            Else
               MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
               EndProgressBar()
               Exit Sub
            End If
            EndProgressBar()
         End With
         Me.Cursor = Cursors.Default
      Catch ex As Exception
         EndProgressBar()
         Me.Cursor = Cursors.Default
         MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End Try
   End Sub

   Private Sub Btn_Equal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Equal.Click

      ' Both lists must have a selection before a pair can be recorded.
      If Lst_SecondarySheet1.SelectedItem = Nothing Then
         EndProgressBar()
         MessageBox.Show("Please select sheetname to perform", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
         Exit Sub
      End If

      If Lst_SecondarySheet2.SelectedItem = Nothing Then
         EndProgressBar()
         MessageBox.Show("Please select sheetname to perform", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
         Exit Sub
      End If

      ' Case is ignored here, so sheet names that differ only in letter case are treated as the
      ' same sheet.
      If Lst_SecondarySheet1.SelectedItem = Lst_SecondarySheet2.SelectedItem Then
         EndProgressBar()
         MessageBox.Show("Selected sheetnames are same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
         Exit Sub
      End If

      Try
         Dim PriSheetName As String = Nothing
         Dim SecSheetName As String = Nothing

         PriSheetName = Lst_SecondarySheet1.SelectedItem
         SecSheetName = Lst_SecondarySheet2.SelectedItem

         ' Each sheet name is added to its list only once, no matter how many pairs use it.
         If Manual_CondPriSheets.Contains(PriSheetName) Then
         Else
            Manual_CondPriSheets.Add(PriSheetName)
         End If

         If Manual_CondSecSheets.Contains(SecSheetName) Then
         Else
            Manual_CondSecSheets.Add(SecSheetName)
         End If

      Catch ex As Exception
      End Try

      Dim GridFieldValue As String = Nothing
      ' The condition text keeps its order, so "Sheet2 = Sheet1" is stored apart from "Sheet1 =
      ' Sheet2".
      GridFieldValue = Lst_SecondarySheet1.SelectedItem.ToString & " = " & Lst_SecondarySheet2.SelectedItem.ToString
      If Manual_Condition.Contains(GridFieldValue) Then
         MessageBox.Show("Comparison already available, please select different sheets to compare.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
         Exit Sub
      Else
         Manual_Condition.Add(GridFieldValue)
         Dim CondCount As Integer = Manual_Condition.Count
         ' The number shown is the total count of stored pairs after this addition.
         MessageBox.Show("Comparison " & CondCount & " added successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
         Exit Sub
      End If

   End Sub

   Private Sub Btn_ShowCond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ShowCond.Click
      ' With no stored pairs the dialog is not opened.
      If Manual_Condition.Count = 0 Then
         MessageBox.Show("Conditions not available to display.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
         Exit Sub
      End If
      Dim FrmConditions As New Frm_ShowConditions
      FrmConditions.ShowDialog()
   End Sub

   Private Sub Rb_ColWise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ColWise.Click
      ' The sparkline option is shown only for the column-wise layout, and both radio handlers
      ' apply the same rule.
      If Rb_ColWise.Checked = True Then
         Chk_SparkLines.Visible = True
      ElseIf Rb_RowWise.Checked = True Then
         Chk_SparkLines.Visible = False
      End If
   End Sub

   Private Sub Rb_RowWise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_RowWise.Click
      If Rb_RowWise.Checked = True Then
         Chk_SparkLines.Visible = False
      ElseIf Rb_ColWise.Checked = True Then
         Chk_SparkLines.Visible = True
      End If
   End Sub


End Class
