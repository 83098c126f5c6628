' Splits the active worksheet into one new sheet per chosen value of one column, so that two of
' those sheets can be compared. Load fills the combos from the shared tabname and gCFOrderFields.
' Picking a field reads that column's distinct values through OleDb into the grid and checklist.
' Ticking values feeds the primary and secondary combos. OK then filters, copies and pastes each
' checked value onto its own sheet, selects the primary sheet, stores the secondary sheet's name
' in CompareNColumn_SecSheetName and saves the workbook. Option Compare Text makes every string
' comparison with the placeholder texts case-insensitive.
Option Compare Text
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
Imports System.Data
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Public Class Frm_ExtractedCompareNColumn

    Private Sub Frm_ExtractedCompareNColumn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Stylize(Me)
        Cbo_ActiveSheet.Items.Clear()
        Dim TabNameOrg As String = tabname
        ' OleDb sheet names carry a trailing $ and may be wrapped in quotes, so both are stripped
        ' to show the plain tab name.
        TabNameOrg = TabNameOrg.Replace("$", "")
        TabNameOrg = TabNameOrg.Replace("'", "")
        Cbo_ActiveSheet.Items.Add(TabNameOrg)
        Cbo_ActiveSheet.Focus()
        Cbo_ActiveSheet.SelectedIndex = 0
        Cbo_ActiveSheetFlds.Items.Clear()
        ' The placeholder sits at index 0, so the field at position n in gCFOrderFields lands at
        ' combo index n+1. Selecting index 0 fires SelectedIndexChanged, which exits at once on
        ' the placeholder.
        Cbo_ActiveSheetFlds.Items.Add("--Please select field--")
        For i As Integer = 0 To gCFOrderFields.Count - 1
            Cbo_ActiveSheetFlds.Items.Add(gCFOrderFields(i))
        Next
        Cbo_ActiveSheetFlds.SelectedIndex = 0

        Cbo_PrimarySheet.Items.Clear()
        Cbo_SecondarySheet.Items.Clear()
        Cbo_PrimarySheet.Items.Add("-Select Primary Sheet-")
        Cbo_SecondarySheet.Items.Add("-Select Secondary Sheet-")
        Cbo_PrimarySheet.SelectedIndex = 0
        Cbo_SecondarySheet.SelectedIndex = 0
    End Sub

    Private Sub Cbo_ActiveSheetFlds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_ActiveSheetFlds.SelectedIndexChanged
        ' The grid, checklist and sheet combos are left untouched until a real field is chosen.
        If Cbo_ActiveSheetFlds.SelectedItem = "--Please select field--" Then Exit Sub
        Dim SQL As String
        Dim MyCommand As New OleDbCommand
        Dim QVDataTable As New System.Data.DataTable
        Dim ds As New DataSet
        Dim QVAdapter As OleDbDataAdapter
        Try
            ' HDR=YES makes row 1 the column names, so the field name from gCFOrderFields can be
            ' used as the column in the query.
            Using Conn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Conn.Open()
                QVDataTable.Rows.Clear()
                QVDataTable.Columns.Clear()
                ' Grouping on the one column returns one row per distinct value. For example, a
                ' Region column holding North, South, North gives two rows.
                SQL = "Select " + "[" & Cbo_ActiveSheetFlds.SelectedItem.ToString & "] FROM " + "[" & tabname & "] " & "Group By [" & Cbo_ActiveSheetFlds.SelectedItem.ToString & "]"
                MyCommand = New OleDbCommand(SQL, Conn)
                QVAdapter = New OleDbDataAdapter(MyCommand)
                QVAdapter.Fill(QVDataTable)
                MyCommand.Cancel()
                ds.Tables.Add(QVDataTable)
                Dgv_Unique.DataSource = ds.Tables(0)
            End Using
        Catch ex As Exception
            ' On failure the grid is bound to the empty DataSet, so the checklist below is built
            ' from no rows.
            Dgv_Unique.DataSource = ds
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' The checklist is rebuilt for the new field, so the sheet choices made for the old
        ' field's values are cleared back to their placeholders.
        Cbo_PrimarySheet.Items.Clear()
        Cbo_SecondarySheet.Items.Clear()
        Cbo_PrimarySheet.Items.Add("-Select Primary Sheet-")
        Cbo_SecondarySheet.Items.Add("-Select Secondary Sheet-")
        Cbo_PrimarySheet.SelectedIndex = 0
        Cbo_SecondarySheet.SelectedIndex = 0
        Chlb_ExtractData.Items.Clear()
        For i As Integer = 0 To Dgv_Unique.Rows.Count - 1
            Try
                Dim itemName As String = Convert.ToString(Dgv_Unique.Rows(i).Cells(0).Value)
                Chlb_ExtractData.Items.Add(itemName)
            Catch ex As Exception
                Dim itemName As String = CStr(Dgv_Unique.Rows(i).Cells(1).Value)
                Chlb_ExtractData.Items.Add(itemName)
            End Try
        Next

    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        If Cbo_ActiveSheetFlds.SelectedItem = "--Please select field--" Then
            MessageBox.Show("Please select valid field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Chlb_ExtractData.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select two data to extract", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Cbo_PrimarySheet.SelectedItem = "-Select Primary Sheet-" Then
            MessageBox.Show("Please select primary sheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Cbo_SecondarySheet.SelectedItem = "-Select Secondary Sheet-" Then
            MessageBox.Show("Please select secondary sheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Cbo_PrimarySheet.SelectedItem = Cbo_SecondarySheet.SelectedItem Then
            MessageBox.Show("Selected primary and secondary sheets are same, Please select different sheets to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Alerts and redraw stay off while sheets are added and renamed. They are switched back on
        ' only in the Catch path.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim ActSht As String = Globals.ThisAddIn.Application.ActiveSheet.Name
        Dim Lr As Integer = 0
        ' The used-range row count becomes the bottom row of the filter range built below.
        Lr = CInt(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count)
        STartProgressBar()
        Try
            Dim FldPosition As String = ""
            Dim NewSheets As New Dictionary(Of String, Object)
            Try
                ' FldPosition is the 1-based position of the field in gCFOrderFields. For example,
                ' the third field gives "3", which AutoFilter reads as the third column from A. If
                ' nothing matches, it stays "".
                For n As Integer = 0 To gCFOrderFields.Count - 1
                    If Cbo_ActiveSheetFlds.SelectedItem.ToString = gCFOrderFields(n).ToString Then
                        FldPosition = CStr(n + 1)
                    End If
                Next
            Catch ex As Exception
            End Try
            ' Each checked value gets its own filter, copy and new sheet. The source sheet is
            ' reselected at the end of each pass.
            For i As Integer = 0 To Chlb_ExtractData.CheckedItems.Count - 1

                ' xlWhole matches a row 1 header equal to the field name. The first such
                ' cell after the active cell is selected.
                Globals.ThisAddIn.Application.Rows("1:1").Select()
                Globals.ThisAddIn.Application.Selection.Find(What:=Cbo_ActiveSheetFlds.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt _
                                                      :=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection _
                                                      :=XlSearchDirection.xlNext, MatchCase:=False, _
                                                      SearchFormat:=False).Select()

                ' Selection.Address returns the found header's address, for example "$D$1". This
                ' local s hides the s used in the connection string.
                Dim s As String = Globals.ThisAddIn.Application.Selection.Address
                s = REMOVEALPHA(s)
                ' The REMOVEALPHA result is used as a column letter. With D and Lr = 500, the
                ' filter range becomes $A$1:$D$500.
                Globals.ThisAddIn.Application.Range(s & "1").Select()
                ' Without arguments, AutoFilter toggles the filter arrows. The next call applies
                ' the criterion for the current value.
                Globals.ThisAddIn.Application.Selection.AutoFilter()
                Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$" & s & "$" & Lr).AutoFilter(Field:=FldPosition, Criteria1:=Chlb_ExtractData.CheckedItems(i).ToString)
                Try
                    Try
                        ' Only visible cells are copied, so the clipboard holds the header row
                        ' plus the rows matching this value.
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(XlCellType.xlCellTypeVisible).Copy()
                        Dim CurrentSht As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                        Dim NewTabName As String = Chlb_ExtractData.CheckedItems(i).ToString
                        NewTabName = ListOfSheetNames(NewTabName)
                        Try
                            ' The new sheet is inserted right after the active sheet and becomes
                            ' active, so the Paste below lands on it.
                            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                            ' The sheet object is stored under the raw checked value before the
                            ' rename. The primary and secondary lookups therefore do not depend on
                            ' the tab name that ListOfSheetNames produces.
                            NewSheets(Chlb_ExtractData.CheckedItems(i).ToString) = Globals.ThisAddIn.Application.ActiveSheet
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            ' If the rename throws, the error is swallowed and the sheet keeps its
                            ' default name, though it is already in NewSheets.
                            Globals.ThisAddIn.Application.ActiveSheet.name = NewTabName
                            ' Clearing CutCopyMode removes the copy marquee from the source sheet.
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
                ' Going back to the source sheet lets the next pass run its Find and filter on the
                ' original data, not on the new sheet.
                Globals.ThisAddIn.Application.Sheets(ActSht).Select()
                Globals.ThisAddIn.Application.Range("A1").Select()
            Next
            Globals.ThisAddIn.Application.Sheets(ActSht).Select()
            Globals.ThisAddIn.Application.Range("A1").Select()
            ' A final argument-less AutoFilter toggles the filter state on the source sheet once
            ' more.
            Globals.ThisAddIn.Application.Selection.AutoFilter()

            ' The primary and secondary combos hold the raw checked values, so the sheets created
            ' for them are looked up by that value.
            NewSheets(Cbo_PrimarySheet.SelectedItem.ToString).Select()
            ' The name is read from the stored sheet object, so it reflects any rename. If either
            ' combo value has no entry in NewSheets, the indexer throws and the outer Catch shows
            ' the message.
            CompareNColumn_SecSheetName = NewSheets(Cbo_SecondarySheet.SelectedItem.ToString).Name
            Globals.ThisAddIn.Application.ActiveWorkbook.Save() ' the extracted sheets are read next through OleDb, from the file

            ' The progress bar is ended only after the form closes. On the error path it is ended
            ' before the message box.
            Me.Close()
            EndProgressBar()
        Catch ex As Exception
            EndProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel closes without changing the workbook or the shared name.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so GetItemCheckState still shows the old
    ''' state here and the item just being ticked is not seen yet. The SelectedIndexChanged handler
    ''' below repeats the scan after the click. Unticking removes the name from both combos.
    ''' Contains keeps each value listed once.
    ''' </summary>
    Private Sub Chlb_ExtractData_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles Chlb_ExtractData.ItemCheck
        Try
            For Nj As Integer = 0 To Chlb_ExtractData.Items.Count() - 1
                Dim c As CheckState = CType(Chlb_ExtractData.GetItemCheckState(Nj), CheckState)
                If c = CheckState.Checked Then

                    'Primary sheet field set
                    If Cbo_PrimarySheet.Items.Contains(Chlb_ExtractData.Items(Nj).ToString) = True Then
                    Else
                        Cbo_PrimarySheet.Items.Add(Chlb_ExtractData.Items(Nj).ToString)
                    End If

                    'Secondary sheet field set
                    If Cbo_SecondarySheet.Items.Contains(Chlb_ExtractData.Items(Nj).ToString) = True Then
                    Else
                        Cbo_SecondarySheet.Items.Add(Chlb_ExtractData.Items(Nj).ToString)
                    End If

                End If
            Next
            If e.NewValue = CheckState.Unchecked Then
                Cbo_PrimarySheet.Items.Remove(Chlb_ExtractData.Items(e.Index).ToString)
                Cbo_SecondarySheet.Items.Remove(Chlb_ExtractData.Items(e.Index).ToString)
                ' Removing the selected value leaves SelectedIndex at -1, so the placeholder at
                ' index 0 is selected again. This keeps the OK checks working on a defined item.
                If Cbo_PrimarySheet.SelectedIndex = -1 Then Cbo_PrimarySheet.SelectedIndex = 0
                If Cbo_SecondarySheet.SelectedIndex = -1 Then Cbo_SecondarySheet.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Here the check state already includes the last click, so values missed by ItemCheck are
    ''' added. This handler only adds. Removal happens only in ItemCheck.
    ''' </summary>
    Private Sub Chlb_ExtractData_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Chlb_ExtractData.SelectedIndexChanged
        Try
            For Nj As Integer = 0 To Chlb_ExtractData.Items.Count() - 1
                Dim c As CheckState = CType(Chlb_ExtractData.GetItemCheckState(Nj), CheckState)
                If c = CheckState.Checked Then

                    'Primary sheet field set
                    If Cbo_PrimarySheet.Items.Contains(Chlb_ExtractData.Items(Nj).ToString) = True Then
                    Else
                        Cbo_PrimarySheet.Items.Add(Chlb_ExtractData.Items(Nj).ToString)
                    End If

                    'Secondary sheet field set
                    If Cbo_SecondarySheet.Items.Contains(Chlb_ExtractData.Items(Nj).ToString) = True Then
                    Else
                        Cbo_SecondarySheet.Items.Add(Chlb_ExtractData.Items(Nj).ToString)
                    End If

                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
