' Event handlers for the compare form's field-selection controls. Checked lists of primary and
' secondary fields feed ListBox1 and ListBox2, from which the user builds "Primary--->Secondary"
' pairs in lstDifferenceFlds. The option buttons switch the total-field groups and tab pages on or
' off, and clear the field lists when counting is chosen. On the Multiple tab, selecting the tab
' asks for a folder and lists its workbooks. Choosing a secondary sheet copies it into the
' workbook named by Cp and fills the secondary lists from its header row and an OLE DB column
' schema, using the xDirect path that GetWorkbook set. Option Compare Text makes the = string
' comparisons here case-insensitive.
Option Compare Text
Imports System.IO
Imports Microsoft.Win32.TaskScheduler
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal

Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"

    'Vaiables For filepath
    'Vaiables For filepath End

#End Region

#Region "CheckedListBox Select All Option"
    ''' <summary>
    ''' Rebuilds ListBox1 from scratch on each selection change from every item still checked, and
    ''' clears the difference pairs because they may name a field that is no longer chosen.
    ''' </summary>
    Private Sub CheckedListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged
        ListBox1.Items.Clear()
        lstDifferenceFlds.Items.Clear()
        For i = 0 To CheckedListBox1.Items.Count - 1
            If Me.CheckedListBox1.GetItemChecked(i) Then
                ListBox1.Items.Add(CheckedListBox1.Items(i).ToString)
                ' A checked field is taken out of Chk_PrimaryShtFlds; unchecking it later does not
                ' put it back here.
                Chk_PrimaryShtFlds.Items.Remove(CheckedListBox1.Items(i).ToString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same rebuild for the secondary side, except lstDifferenceFlds is left as it is.
    ''' </summary>
    Private Sub CheckedListBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox2.SelectedIndexChanged
        ListBox2.Items.Clear()
        For i = 0 To CheckedListBox2.Items.Count - 1
            If Me.CheckedListBox2.GetItemChecked(i) Then
                ListBox2.Items.Add(CheckedListBox2.Items(i).ToString)
                Chk_SecondaryShtFlds.Items.Remove(CheckedListBox2.Items(i).ToString)
            End If
        Next
    End Sub
#End Region

#Region "Btn Difference Field --->"
    ''' <summary>
    ''' Joins the selected primary and secondary field into one "Primary---&gt;Secondary" entry,
    ''' refusing a missing side or an existing pair.
    ''' </summary>
    Private Sub Btn_Difference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Difference.Click
        Dim x As Integer
        ' With nothing selected, SelectedItem is Nothing, and VB treats Nothing = "" as True, so
        ' this also catches no selection.
        If ListBox1.SelectedItem = "" Then
            MessageBox.Show("Please Select a Primary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            ' Resetting DialogResult to None keeps a modal form open after this click.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        If ListBox2.SelectedItem = "" Then
            MessageBox.Show("Please Select a Secondary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        '-----Here we check for duplication
        For x = 0 To lstDifferenceFlds.Items.Count - 1
            ' Whole-string match, so "Amount--->Amt" and "amount--->AMT" count as the same pair
            ' under Option Compare Text.
            If lstDifferenceFlds.Items.Item(x).ToString = ListBox1.SelectedItem.ToString & "--->" & ListBox2.SelectedItem.ToString Then
                MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
        Next
        lstDifferenceFlds.Items.Add(ListBox1.SelectedItem.ToString & "--->" & ListBox2.SelectedItem.ToString)
    End Sub
#End Region

#Region "Remove Selected item from list"
    ''' <summary>
    ''' Removes the selected pair by index; any exception is swallowed.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim Row As Integer
        Try
            ' Nothing selected compares equal to Nothing, so the prompt shows and nothing is
            ' removed.
            If lstDifferenceFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please Select item", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Row = lstDifferenceFlds.SelectedIndex
            lstDifferenceFlds.Items.RemoveAt(Row)
        Catch Return_Error As Exception
        End Try
    End Sub
#End Region

#Region "Opt_Both Checked Changed"
    ''' <summary>
    ''' Total-field groups are usable only while Opt_Both is checked, and both field lists are
    ''' reloaded each time it becomes checked.
    ''' </summary>
    Private Sub Opt_Both_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opt_Both.CheckedChanged
        If Opt_Both.Checked = True Then
            Grp_PriShTotFld.Enabled = True
            Grp_SecShTotFld.Enabled = True

            Call PrimaryFile_Reload()
            Call SecondaryFile_Reload()

        Else
            Grp_PriShTotFld.Enabled = False
            Grp_SecShTotFld.Enabled = False
        End If
    End Sub
#End Region

#Region "lstGrpSelFlds SelectedIndexChanged"
    ''' <summary>
    ''' Makes lstGrpSelFlds behave like a single-choice list: every item is unchecked, then only the
    ''' newly selected one is checked.
    ''' </summary>
    Private Sub lstGrpSelFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstGrpSelFlds.SelectedIndexChanged
        Dim i As Integer
        Dim j As Integer
        Try
            ' Selecting the index remembered in LastCheckedItem again clears all checks instead of
            ' re-checking it.
            If LastCheckedItem = lstGrpSelFlds.SelectedIndex Then  'remote check if same box be selected again
                For j = 0 To Me.lstGrpSelFlds.Items.Count - 1
                    Me.lstGrpSelFlds.SetItemChecked(j, False)
                Next
            Else 'addition code
                For i = 0 To Me.lstGrpSelFlds.Items.Count - 1
                    Me.lstGrpSelFlds.SetItemChecked(i, False)
                Next
                ' With no selection, SelectedIndex is -1 and this call throws; the empty Catch
                ' ignores it.
                Me.lstGrpSelFlds.SetItemChecked(Me.lstGrpSelFlds.SelectedIndex, True)
                LastCheckedItem = lstGrpSelFlds.SelectedIndex
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "CmdFX Click"
    ''' <summary>
    ''' Opens the filter dialog modally, so the next line runs only after it closes.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim FX As New FrmAnaliticalFilter
        FX.ShowDialog()
        ' Copies the shared gSoAPAnalyticalFilter value as it stands when the dialog returns.
        Me.txtCondition.Text = gSoAPAnalyticalFilter
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here after its
        ' result is read.
        FX.Dispose()
    End Sub
#End Region

#Region "Opt_Count Checked Changed"
    ''' <summary>
    ''' Counting needs no field selection, so tab page 1 is disabled and all match and difference
    ''' lists are emptied; unchecking re-enables the page but does not refill the lists.
    ''' </summary>
    Private Sub Opt_Count_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opt_Count.CheckedChanged
        If Opt_Count.Checked = True Then
            Tab_Main.TabPages(1).Enabled = False
            CheckedListBox1.Items.Clear()
            CheckedListBox2.Items.Clear()
            ListBox1.Items.Clear()
            lstDifferenceFlds.Items.Clear()
            ListBox2.Items.Clear()
            lstDifferenceFlds.Items.Clear()
        ElseIf Opt_Count.Checked = False Then
            Tab_Main.TabPages(1).Enabled = True
        End If
    End Sub
#End Region

#Region "Tab_Main SelectedIndexChanged"
    ''' <summary>
    ''' The tab is identified by its Name, compared case-insensitively.
    ''' </summary>
    Private Sub Tab_Main_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tab_Main.SelectedIndexChanged
        Try
            If Tab_Main.SelectedTab.Name = "Multiple" Then
                Mul_cboPrimarySheet.Focus()
                Mul_cboPrimarySheet.SelectedItem = AVSheet
                ' Runs the folder prompt every time the Multiple tab is selected, replacing the
                ' workbook list.
                Call GetWorkbook()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Get Workbook"
    ''' <summary>
    ''' Lists the workbooks of a chosen folder in Chlb_MultipleWorkbook below a placeholder entry,
    ''' leaving out the file named Cp; errors are swallowed.
    ''' </summary>
    Private Sub GetWorkbook()
        Try
            Chlb_MultipleWorkbook.Items.Clear()
            Chlb_MultipleWorkbook.Items.Add("-Please Select Workbook Name-")
            Dim fbd As New FolderBrowserDialog
            Dim NewFolder As Boolean = Not fbd.ShowNewFolderButton
            If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' SelectedPath.Count counts its characters, so an empty path lists nothing.
                If fbd.SelectedPath.Count <> 0 Then
                    xDirect = fbd.SelectedPath & "\"
                    ' Dir with a path starts a new enumeration and returns the first file name;
                    ' later calls to Dir() with no argument return the next name, then "" when
                    ' none are left.
                    xFname = Dir(xDirect, FileAttribute.Normal)
                    If Cp = xFname Then
                        Chlb_MultipleWorkbook.Items.Remove(xFname)
                    ElseIf xFname.ToLower().Contains(".xls") Then
                        Chlb_MultipleWorkbook.Items.Add(xFname)
                    End If
                    ' The terminating "" fails the ".xls" test and reaches Continue Do, which
                    ' re-tests the loop condition and ends the loop. An empty folder never enters
                    ' the loop.
                    Do While xFname <> ""
                        xFname = Dir()
                        Try
                            ' ".xlsx" names already contain ".xls", so the first test alone
                            ' decides which files are kept.
                            If xFname.ToLower().Contains(".xls") Or xFname.Contains(".xlsx") Then
                            Else
                                Continue Do
                            End If
                        Catch ex As Exception
                        End Try
                        ' Removing the Cp name skips it, since it was never added.
                        If Cp = xFname Then
                            Chlb_MultipleWorkbook.Items.Remove(xFname)
                        Else
                            Chlb_MultipleWorkbook.Items.Add(xFname)
                        End If
                    Loop
                End If
            Else
                Call EndProgressBar()
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        ' Selects the placeholder; a cancelled dialog exits earlier and skips this.
        Chlb_MultipleWorkbook.SelectedIndex = 0
    End Sub
#End Region

#Region "Mul_cboSecondarySheet SelectedIndexChanged"
    ''' <summary>
    ''' Copies the chosen sheet into the Cp workbook after AVSheet, then fills SecLstFld,
    ''' Chk_SecondaryShtFlds and the match list Mul_Chlb_SecFld with its field names.
    ''' </summary>
    Private Sub Mul_cboSecondarySheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mul_cboSecondarySheet.SelectedIndexChanged
        Dim HdrSheet As String = Nothing
        Try
            If Mul_cboSecondarySheet.SelectedItem.ToString = "-Please select seconadry sheet-" Then
            Else
                ' Alerts and screen updates are off while the other workbook is opened and closed;
                ' Finally turns them back on even after an error.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' xDirect comes from GetWorkbook and ends with "\", so it is joined directly to
                ' the file name in Wrkbk.
                Globals.ThisAddIn.Application.Workbooks.Open(xDirect & Wrkbk)

                Dim Wsin As String = Nothing
                Wsin = Mul_cboSecondarySheet.SelectedItem.ToString
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Wsin).Select()
                Globals.ThisAddIn.Application.Sheets(Wsin).Activate()
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Wsin).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                Globals.ThisAddIn.Application.Workbooks(Wrkbk).Close()
                ' After Copy, Excel makes the new sheet active, so ActiveSheet gives its name,
                ' which may differ from Wsin if that name is already taken.
                CopiedSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
                HdrSheet = CopiedSheet
            End If
        Catch ex As Exception
            ' With no selection, ToString throws and no message is shown; the rest of the method
            ' then runs with HdrSheet still Nothing.
            If Mul_cboSecondarySheet.SelectedItem IsNot Nothing Then
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Finally
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try

        ' Both lists are recreated on every selection, so earlier fields do not carry over.
        SecFileFldOrder = New ArrayList
        SecLstFld = New ArrayList
        Dim i As Integer, Fld1, outerroopcount As Object
        Try
            ' The header row is read from the sheet this selection copied into the active workbook;
            ' with no copy (the placeholder) HdrSheet is Nothing and no header is read.
            outerroopcount = Globals.ThisAddIn.Application.Worksheets(HdrSheet).UsedRange.Columns.Count
            For Fld1 = 1 To outerroopcount
                If Not Globals.ThisAddIn.Application.Worksheets(HdrSheet).Cells(1, Fld1).value Is Nothing Then
                    SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(HdrSheet).Cells(1, Fld1).value)
                End If
            Next
        Catch ex As Exception
        End Try
        Dim objConn As OleDbConnection = Nothing
        Dim FileOrder_Data, objdt_header_INFo As DataTable
        Dim n As Integer
        Try
            'Replace New filter file
            s = pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Sample_Data.xlsx"
            Mul_Chlb_SecFld.Items.Clear()
            Chk_SecondaryShtFlds.Items.Clear()
            objConn = New OleDbConnection
            FileOrder_Data = New DataTable
            objdt_header_INFo = New DataTable

            '    '2nd
            objConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            objConn.Open()

            ' The restriction arrays are catalog, schema, table and (for columns) column name;
            ' Nothing leaves that part unfiltered.
            objdt_header_INFo = objConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            setabname = CStr(Mul_cboSecondarySheet.SelectedItem)
            ' Sheet names with a space or numeric names are quoted: "Sales 2020" becomes "'Sales
            ' 2020$'" and "2021" becomes "'2021$'", while "Data" becomes "Data$".
            If setabname.Contains(" ") = True Then
                setabname = "'" & setabname & "$'"
            ElseIf IsNumeric(setabname) = True Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If

            FileOrder_Data = objConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            For i = 0 To FileOrder_Data.Rows.Count - 1
                ' n is never assigned, so this always tests the TABLE_TYPE of the first row of the
                ' table schema.
                If objdt_header_INFo.Rows(n)("TABLE_TYPE").ToString = "TABLE" Then
                    ' The first two groups of codes also become match candidates in
                    ' Mul_Chlb_SecFld; the last two groups are only listed as secondary fields,
                    ' and any other code is left out of every list.
                    Select Case FileOrder_Data.Rows(i)("DATA_TYPE")
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            Mul_Chlb_SecFld.Items.Add(FileOrder_Data.Rows(i)("COLUMN_NAME").ToString)
                            SecLstFld.Add(FileOrder_Data.Rows(i)("COLUMN_NAME").ToString)
                            Chk_SecondaryShtFlds.Items.Add(FileOrder_Data.Rows(i)("COLUMN_NAME").ToString)
                        Case 6
                            Mul_Chlb_SecFld.Items.Add(FileOrder_Data.Rows(i)("COLUMN_NAME").ToString)
                            SecLstFld.Add(FileOrder_Data.Rows(i)("COLUMN_NAME").ToString)
                            Chk_SecondaryShtFlds.Items.Add(FileOrder_Data.Rows(i)("COLUMN_NAME").ToString)
                        Case 130, 201, 129, 202
                            SecLstFld.Add(FileOrder_Data.Rows(i)("COLUMN_NAME").ToString)
                            Chk_SecondaryShtFlds.Items.Add(FileOrder_Data.Rows(i)("COLUMN_NAME").ToString)
                        Case 7, 133, 135, 131
                            SecLstFld.Add(FileOrder_Data.Rows(i)("COLUMN_NAME").ToString)
                            Chk_SecondaryShtFlds.Items.Add(FileOrder_Data.Rows(i)("COLUMN_NAME").ToString)
                    End Select
                End If
            Next
            objConn.Close()
        Catch ex As Exception
        Finally
            If objConn IsNot Nothing Then objConn.Dispose()
        End Try
        ' Row-1 headers are appended after the schema names, so a name can appear twice in
        ' SecLstFld; only names found in gCFNum are also offered as match fields. They are
        ' listed even when the sample data file cannot be read.
        For umn = 0 To SecFileFldOrder.Count - 1
            SecLstFld.Add(SecFileFldOrder.Item(umn).ToString)
            Chk_SecondaryShtFlds.Items.Add(SecFileFldOrder.Item(umn).ToString)
            If gCFNum.Contains(SecFileFldOrder.Item(umn).ToString) Then
                Mul_Chlb_SecFld.Items.Add(SecFileFldOrder.Item(umn).ToString)
            End If
        Next
    End Sub
#End Region

#Region "Mul_Chlb_PriFld SelectedIndexChanged"
    ''' <summary>
    ''' Multiple-tab version of the primary rebuild: ListBox1 and the difference pairs are cleared,
    ''' and checked fields leave Chk_PrimaryShtFlds.
    ''' </summary>
    Private Sub Mul_Chlb_PriFld_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mul_Chlb_PriFld.SelectedIndexChanged
        ListBox1.Items.Clear()
        lstDifferenceFlds.Items.Clear()
        For i = 0 To Mul_Chlb_PriFld.Items.Count - 1
            If Me.Mul_Chlb_PriFld.GetItemChecked(i) Then
                ListBox1.Items.Add(Mul_Chlb_PriFld.Items(i).ToString)
                Chk_PrimaryShtFlds.Items.Remove(Mul_Chlb_PriFld.Items(i).ToString)
            End If
        Next
    End Sub
#End Region

#Region "Mul_Chlb_SecFld SelectedIndexChanged"
    ''' <summary>
    ''' Multiple-tab version of the secondary rebuild, sharing ListBox2 and Chk_SecondaryShtFlds
    ''' with the single-sheet tab.
    ''' </summary>
    Private Sub Mul_Chlb_SecFld_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mul_Chlb_SecFld.SelectedIndexChanged
        ListBox2.Items.Clear()
        For i = 0 To Mul_Chlb_SecFld.Items.Count - 1
            If Me.Mul_Chlb_SecFld.GetItemChecked(i) Then
                ListBox2.Items.Add(Mul_Chlb_SecFld.Items(i).ToString)
                Chk_SecondaryShtFlds.Items.Remove(Mul_Chlb_SecFld.Items(i).ToString)
            End If
        Next
    End Sub
#End Region

#Region "Mul Opt_Both Checked Changed"
    ''' <summary>
    ''' Here the total-field groups are shown or hidden rather than enabled, and both multiple-tab
    ''' field lists reload whenever Mul_Opt_Both becomes checked.
    ''' </summary>
    Private Sub Mul_Opt_Both_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mul_Opt_Both.CheckedChanged
        If Mul_Opt_Both.Checked = True Then
            Mul_Grp_PriShTotFld.Visible = True
            Mul_Grp_SecShTotFld.Visible = True

            Call Mul_PrimaryFile_Reload()
            Call Mul_SecondaryFile_Reload()

        Else
            Mul_Grp_PriShTotFld.Visible = False
            Mul_Grp_SecShTotFld.Visible = False
        End If
    End Sub
#End Region

#Region "Mul_Opt_Count Checked Changed"
    ''' <summary>
    ''' Disables tab page 2 and clears the multiple-tab field lists together with the shared
    ''' ListBox1, ListBox2 and difference pairs.
    ''' </summary>
    Private Sub Mul_Opt_Count_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mul_Opt_Count.CheckedChanged
        If Mul_Opt_Count.Checked = True Then
            Tab_Main.TabPages(2).Enabled = False
            Mul_Chlb_PriFld.Items.Clear()
            Mul_Chlb_SecFld.Items.Clear()
            ListBox1.Items.Clear()
            lstDifferenceFlds.Items.Clear()
            ListBox2.Items.Clear()
            lstDifferenceFlds.Items.Clear()
        ElseIf Mul_Opt_Count.Checked = False Then
            Tab_Main.TabPages(2).Enabled = True
        End If
    End Sub
#End Region

End Class
