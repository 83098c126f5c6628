' Drives a three-way field-matching dialog over worksheets of the open Excel workbook. Choosing
' the secondary or third sheet reloads its row-1 headers into the field lists, a header array and
' a row count, and these module-level values are later read by Btn_Equal1_Click. That click first
' checks each sheet for duplicates, optionally writes a grouped unique copy through OLE DB and
' FrmNavigate and stops, and only on a later click builds the single join condition once the three
' chosen fields' types agree. Option Compare Text makes the string comparisons here
' case-insensitive, including the placeholder tests, the condition lookup and TyrpReturn's cases.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_CompareNColumnMultiple
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closing the form also turns Excel's alerts and screen updating back on; the export path in
    ''' Btn_Equal1_Click switches both off and does not restore them itself.
    ''' </summary>
    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles buttonHelp.Click
        ' The BI flag is tested first, so it wins when both edition flags are set; every branch
        ' opens the same topic, only the help file differs.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ThreeWayMatching.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ThreeWayMatching.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ThreeWayMatching.html")
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the third-sheet choices and the secondary header lists for the newly chosen
    ''' secondary sheet, and stores its name in SecFld and SecTable.
    ''' </summary>
    Private Sub Cbo_SecSht_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SecSht.SelectedIndexChanged

        Dim i As Integer
        Dim SheetName As String
        Try
            Try
                ' Choosing the placeholder leaves both the third-sheet choices and the secondary
                ' header lists untouched; a null SelectedItem throws here and the empty Catch lets
                ' the code carry on at the SelectedIndex reset.
                If Cbo_SecSht.SelectedItem.ToString = "--Please select worksheet--" Then
                    Exit Sub
                End If
                Cbo_3WaySht.Items.Clear()
                Cbo_3WaySht.Items.Add("--Please select worksheet--")
                SecFld = Cbo_SecSht.SelectedItem.ToString
                SecTable = SecFld
                ' Sheet names may carry the "$" suffix and quotes of OLE DB table names, so both
                ' are stripped to give plain names.
                For i = 0 To AvailableSheets.Count - 1 Step 1
                    SheetName = CStr(AvailableSheets(i))
                    SheetName = SheetName.Replace("$", "")
                    SheetName = SheetName.Replace("'", "")
                    Cbo_3WaySht.Items.Add(SheetName)
                Next
                ' Removing the primary sheet and the chosen secondary sheet keeps the three
                ' choices distinct; Items.Remove matches with String.Equals, so this removal is
                ' case-sensitive despite Option Compare Text, and a missing name is simply not
                ' removed.
                Cbo_3WaySht.Items.Remove(AVSheet)
                Cbo_3WaySht.Items.Remove(SecFld)
            Catch ex As Exception

            End Try
            ' The list was just cleared, so selecting index 0 raises
            ' Cbo_3WaySht_SelectedIndexChanged, which returns at once on the placeholder and
            ' leaves the third-sheet lists as they were.
            Cbo_3WaySht.SelectedIndex = 0

            Try
                Dim sSheet As String
                Dim NoOfCol As Object
                Dim ColCnt As Object
                Dim NoOfRow As Object
                Dim RowCnt As Object
                sSheet = Nothing
                Lst_SecFld.Items.Clear()
                Lst_SF_3_SecFld.Items.Clear()
                sSheet = Cbo_SecSht.SelectedItem.ToString
                ArySecondaryFldList.Clear()
                Try
                    ' Gives the last used column number; for example a used range starting in
                    ' column C with 4 columns gives 3 + 4 - 1 = 6, so columns 1 to 6 are scanned
                    ' and the empty A and B are skipped.
                    NoOfCol = Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).UsedRange.Columns.Count - 1
                    ' Validation2 counts used rows including the header row; Btn_Equal1_Click
                    ' compares it less one with Validation.
                    Validation2 = Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).UsedRange.Rows.Count
                    For ColCnt = 1 To NoOfCol Step 1
                        ' Only non-empty header cells are added, so positions in the lists and in
                        ' ArySecondaryFldList need not equal worksheet column numbers.
                        If Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).Cells(1, ColCnt).value IsNot Nothing Then
                            Lst_SecFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).Cells(1, ColCnt).value)
                            Lst_SF_3_SecFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).Cells(1, ColCnt).value)
                            ArySecondaryFldList.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).Cells(1, ColCnt).value)
                        End If
                    Next
                Catch ex As Exception
                    MessageBox.Show("Unable to read the headers of the selected worksheet. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            Catch ex As Exception

            End Try
            ' Unchecking first makes the following assignment a real change, so the CheckedChanged
            ' event is raised on every sheet change even when the box was already checked.
            If Lst_SF_3_SecFld_SelectAll.Checked = True Then
                Lst_SF_3_SecFld_SelectAll.Checked = False
            End If
            Lst_SF_3_SecFld_SelectAll.Checked = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the secondary handler for the third sheet, filling Lst_3WayFld, Lst_SF_3_ThdFld,
    ''' AryThirdFldList, ThdFld, ThdTable and Validation3.
    ''' </summary>
    Private Sub Cbo_3WaySht_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_3WaySht.SelectedIndexChanged

        Try
            Try

                If Cbo_3WaySht.SelectedItem.ToString = "--Please select worksheet--" Then
                    Exit Sub
                End If
                Lst_3WayFld.Items.Clear()
                Lst_SF_3_ThdFld.Items.Clear()
                ThdFld = Cbo_3WaySht.SelectedItem.ToString
                ThdTable = ThdFld
                Dim NoOfCol As Object
                Dim ColCnt As Object
                Dim NoOfRow As Object
                Dim RowCnt As Object
                AryThirdFldList.Clear()
                Try
                    ' Same last-column arithmetic as for the secondary sheet: UsedRange.Column
                    ' plus the column count, less one.
                    NoOfCol = Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).UsedRange.Columns.Count - 1
                    Validation3 = Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).UsedRange.Rows.Count
                    For ColCnt = 1 To NoOfCol Step 1
                        If Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, ColCnt).value IsNot Nothing Then
                            Lst_3WayFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, ColCnt).value)
                            Lst_SF_3_ThdFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, ColCnt).value)
                            AryThirdFldList.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, ColCnt).value)
                        End If
                    Next
                Catch ex As Exception
                    MessageBox.Show("Unable to read the headers of the selected worksheet. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

            Catch ex As Exception

            End Try
            If Lst_SF_3_ThdFld_SelectAll.Checked = True Then
                Lst_SF_3_ThdFld_SelectAll.Checked = False
            End If
            Lst_SF_3_ThdFld_SelectAll.Checked = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Each click runs two duplicate checks in order, secondary then third; any deduplication ends
    ''' the click, so a join condition is added only on a click where neither check finds a
    ''' difference.
    ''' </summary>
    Private Sub Btn_Equal1_Click(sender As Object, e As EventArgs) Handles Btn_Equal1.Click

        Dim TotRecords As Object
        Dim ChkRecords As Object
        Dim ChkRecords1 As Object
        Dim Apr As Object
        Try
            Try
                FillStatistics()
                ' An empty Then branch means equal counts pass on; any mismatch between Validation
                ' and the data-row count is reported as duplicates.
                If Validation = (Validation2 - 1) Then
                Else

                    Apr = MessageBox.Show("Selected secondary file having duplicates. Do you want to remove duplicates. " & vbCrLf & " Click ""Yes"" to remove duplicates." & vbCrLf & " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If Apr = Windows.Forms.DialogResult.Yes Then
                        RemoveDup_ValidationSec = "True"
                        Dim RemoveDupQuery As String
                        RemoveDupQuery = Nothing
                        Dim RemoveDupAdpt As New OleDb.OleDbCommand
                        Dim RemoveDupDt As New DataTable
                        Dim RemoveDupDs As New DataSet
                        Dim db As String
                        Dim sFld As String

                        sFld = Nothing
                        ' With no headers sFld stays Nothing, TrimEnd then throws, and the Catch
                        ' below shows the error and ends the click.
                        For cCol As Integer = 0 To ArySecondaryFldList.Count - 1
                            Dim str As String
                            ' Builds a comma list of the header names; for example, "[ID],[Amount],"
                            ' is trimmed to "[ID],[Amount]" on the line after the loop.
                            str = "[" & ArySecondaryFldList(cCol).ToString() & "],"
                            sFld = sFld & str
                        Next
                        sFld = sFld.TrimEnd(",")
                        ' HDR=YES makes row 1 the column names, so the bracketed header names in
                        ' sFld address the columns; s is the workbook path used as the data
                        ' source.
                        Dim cnection As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Try
                            cnection.Open()
                            RemoveDupDt.Rows.Clear()
                            RemoveDupDt.Columns.Clear()
                            ' Grouping by every column returns one row per distinct combination;
                            ' for example rows (1,A), (1,A), (2,B) come back as two rows.
                            RemoveDupQuery = "Select " & sFld & " FROM [" & Cbo_SecSht.SelectedItem.ToString & "$] Group By " & sFld & ""
                            RemoveDupAdpt = New OleDb.OleDbCommand(RemoveDupQuery, cnection)
                            Dim DA As New OleDb.OleDbDataAdapter(RemoveDupAdpt)
                            DA.Fill(RemoveDupDt)
                            RemoveDupAdpt.Cancel()
                            ' The result goes into the shared cDs, but the test below reads
                            ' cDs.Tables(0), which is this table only when cDs held no table
                            ' before.
                            cDs.Tables.Add(RemoveDupDt)

                            ' GFName and ShtName are set before LoadClassify and ExportToExcel are
                            ' called on the new FrmNavigate, and alerts and screen updating are
                            ' off while they run.
                            GFName = "CompareNColumn_Multiple_Sec"
                            Dim objNav As New FrmNavigate
                            STartProgressBar()
                            With objNav
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                ShtName = Cbo_SecSht.SelectedItem.ToString & "_Unique"

                                .LoadClassify()
                                .ExportToExcel()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                ' Setting SelectedItem below raises
                                ' Cbo_SecSht_SelectedIndexChanged, which reloads headers and
                                ' Validation2 from the new unique sheet for the next click.
                                Cbo_SecSht.Items.Add(CompareNColumn_Sts)

                                EndProgressBar()
                                MessageBox.Show("Duplicates removed from selected worksheet with name of """ & CompareNColumn_Sts & """. Please select created sheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Cbo_SecSht.SelectedItem = CompareNColumn_Sts
                            End With
                            ' The click ends after deduplication; the Finally still disposes the
                            ' connection on this exit and on every exception.
                            Exit Sub
                        Finally
                            If cnection IsNot Nothing Then
                                CType(cnection, IDisposable).Dispose()
                            End If
                        End Try


                    ElseIf Apr = Windows.Forms.DialogResult.No Then
                        ' Declining stops the whole click, so no join condition is built while
                        ' duplicates remain.
                        RemoveDup_ValidationSec = "False"
                        EndProgressBar()
                        Exit Sub
                    End If
                End If
                ' FillStatistics1 precedes the third-sheet check, which compares Validation1 with
                ' Validation3 less one in the same way as the secondary check.
                FillStatistics1()
                If Validation1 = (Validation3 - 1) Then
                Else

                    Dim Apr1 As Object

                    Apr1 = MessageBox.Show("Selected third file having duplicates. Do you want to remove duplicates. " & vbCrLf & " Click ""Yes"" to remove duplicates." & vbCrLf & " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If Apr1 = Windows.Forms.DialogResult.Yes Then
                        RemoveDup_ValidationThd = "True"
                        Dim RemoveDupQuery As String
                        RemoveDupQuery = Nothing
                        Dim RemoveDupAdpt As New OleDb.OleDbCommand
                        Dim RemoveDupDt As New DataTable
                        Dim RemoveDupDs As New DataSet
                        Dim db As String
                        Dim sFld As String

                        sFld = Nothing
                        For cCol As Integer = 0 To AryThirdFldList.Count - 1
                            Dim str As String
                            str = "[" & AryThirdFldList(cCol).ToString() & "],"
                            sFld = sFld & str
                        Next
                        sFld = sFld.TrimEnd(",")
                        Dim cnection As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Try
                            cnection.Open()
                            RemoveDupDt.Rows.Clear()
                            RemoveDupDt.Columns.Clear()
                            ' Same grouping query over the third sheet's headers, giving one row
                            ' per distinct combination.
                            RemoveDupQuery = "Select " & sFld & " FROM [" & Cbo_3WaySht.SelectedItem.ToString & "$] Group By " & sFld & ""
                            RemoveDupAdpt = New OleDb.OleDbCommand(RemoveDupQuery, cnection)
                            Dim DA As New OleDb.OleDbDataAdapter(RemoveDupAdpt)
                            DA.Fill(RemoveDupDt)
                            RemoveDupAdpt.Cancel()
                            cDs.Tables.Add(RemoveDupDt)

                            GFName = "CompareNColumn_Multiple_Thd"
                            Dim objNav1 As New FrmNavigate
                            STartProgressBar()
                            With objNav1
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                ShtName = Cbo_3WaySht.SelectedItem.ToString & "_Unique"

                                .LoadClassify()
                                .ExportToExcel()

                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                ' The new sheet is listed as CompareNColumn_SecSheetName, and
                                ' selecting it reloads the third-sheet headers and Validation3.
                                Cbo_3WaySht.Items.Add(CompareNColumn_SecSheetName)

                                EndProgressBar()
                                MessageBox.Show("Duplicates removed from selected worksheet with name of """ & CompareNColumn_SecSheetName & """. Please select created sheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Cbo_3WaySht.SelectedItem = CompareNColumn_SecSheetName
                            End With
                            Exit Sub
                        Finally
                            If cnection IsNot Nothing Then
                                CType(cnection, IDisposable).Dispose()
                            End If
                        End Try
                    ElseIf Apr1 = Windows.Forms.DialogResult.No Then
                        RemoveDup_ValidationThd = "False"
                        EndProgressBar()
                        Exit Sub
                    End If
                End If

            Catch ex As Exception
                ' Exceptions end the click here with their message; the outer Catch is empty.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        Catch ex As Exception

        End Try


        ' Any exception in the duplicate checks above ends the click before this point.
        Dim IItm As Object
        Dim JItm As Object
        Dim KItm As Object
        ' Each chosen field is looked up by name in its own table, and TyrpReturn then gives the
        ' result its canonical spelling before comparison.
        IItm = RelPriFlds(Lst_PriFld.SelectedItem)
        JItm = RelSecFlds(Lst_SecFld.SelectedItem)
        KItm = Rel3WayFlds(Lst_3WayFld.SelectedItem)

        IItm = TyrpReturn(IItm)
        JItm = TyrpReturn(JItm)
        KItm = TyrpReturn(KItm)

        Dim SourceItem As Object
        ' ArySample is not cleared here, so each click appends every selected primary item again.
        For Each SourceItem In Lst_PriFld.SelectedItems
            ArySample.Add(SourceItem)
        Next

        ' Under Option Compare Text, type names that differ only in letter case count as equal
        ' here.
        If IItm = JItm AndAlso IItm = KItm Then
            ' For example primary "ID", secondary "CustID" and third "Ref" give "pf.[ID] =
            ' sf.[CustID] AND pf.[ID] = tf.[Ref]".
            AItem = "pf.[" & Lst_PriFld.SelectedItem & "] = " & "sf.[" & Lst_SecFld.SelectedItem & "]" & " AND " & "pf.[" & Lst_PriFld.SelectedItem & "] = " & "tf.[" & Lst_3WayFld.SelectedItem & "]"
            Dim objItem As Integer
            ' If the same condition is already listed the click ends with no change.
            For objItem = 0 To Lst_Condition.Items.Count - 1
                Try
                    If AItem = Lst_Condition.Items(objItem) Then
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
            Next
            ' Clearing first means the list only ever holds the latest condition.
            Lst_Condition.Items.Clear()
            Lst_Condition.Items.Add(AItem)

        Else
            MessageBox.Show("Selected fields Data type mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            ' DialogResult None keeps the form open after a type mismatch.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Under Option Compare Text, a value such as "TEXT" or "number" matches a case and returns
    ''' that case's spelling; any other value is returned unchanged.
    ''' </summary>
    Private Function TyrpReturn(ttypeName As String) As Object
        Select Case ttypeName
            Case "Number"
                Return "Number"
            Case "Currency"
                Return "Currency"
            Case "text"
                Return "text"
            Case "Date"
                Return "Date"
            Case Else
                Return ttypeName
        End Select
    End Function
End Class
