' Searches the active Excel sheet for a value, but only in columns whose row-1 header is checked
' in clb_Column, and lists each hit's header, address and text in dgv_Find. Clicking a hit, or
' moving onto it with the keyboard, selects that cell in Excel. Export turns the same search into
' a SQL query over GlobalVariable1.tabname, loads the result into cDs through
' FrmResultsEarlyBinding, logs it, and shows it in FrmNavigate. Option Compare Text makes every
' plain `=` string comparison here case-insensitive, so header matching ignores case. Load fills
' the column list, and Find must return rows before Export is enabled, unless sampling mode is on.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic
Imports System.IO.MemoryStream
Imports itextsharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Net.Mail
Imports System.Data.OleDb
Imports SolroTix.ExtensionMethods

Public Class Frm_FindAllFromFields
    Private Sub Frm_FindAllFromFields_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The quick-tip key depends on which mode the form was opened from.
        If SCAAT_SelectState = True Then
            GlobalVariable1.QuickTip = "By Column(s)"
        Else
            GlobalVariable1.QuickTip = "FindNavigate"
        End If

        Try
            ' Outside server mode the globals are reloaded first, because gCFOrderFields is read
            ' right after. In server mode GroupBox2 is hidden instead.
            If Svr_sCAAT_Active = False Then
                LoadGlobalVariables()
            Else
                GroupBox2.Visible = False
            End If
            ' y is used as the item index for SetItemCheckState, so the items added here are
            ' expected to start at index 0. Every field starts checked.
            For y As Integer = 0 To gCFOrderFields.Count - 1
                clb_Column.Items.Add(gCFOrderFields(y).ToString)
                clb_Column.SetItemCheckState(y, CheckState.Checked)
            Next

            If Svr_sCAAT_Active = False Then
                ' The grid holds the header text, the "$B$7"-style address, and the cell's
                ' displayed text, in that order. Both CellClick and KeyDown read the address from
                ' the second column.
                dgv_Find.ColumnCount = 3
                dgv_Find.Columns(0).Name = "Column"
                dgv_Find.Columns(1).Name = "Cell Address"
                dgv_Find.Columns(2).Name = "Cell Value"
                btn_Export.Enabled = False

            End If

            ' In sampling mode Export can be used directly and the cell-by-cell Find is hidden.
            If Sampling_Status = True Then
                btn_Export.Enabled = True
                Btn_Find.Visible = False
            End If
        Catch ex As Exception

        End Try

    End Sub

  
    Public Sub FindAllValues()

        ' Each search replaces the previous results rather than adding to them.
        dgv_Find.Rows.Clear()

        Dim cell As String
        Dim col As Long
        Dim FirstCol As Long
        Dim EndRow As Integer
        Dim firstRow As Integer
        Dim findvalue As Object
        findvalue = tb_FindValue.Text
        Try

            ' The scan counts from A1 to the UsedRange's last row and column. Row 1 holds the
            ' headers matched against the column list, so data starts at row 2.
            col = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
            ' For example, if UsedRange is B3:E10, EndRow = 3 + 8 - 1 = 10 and col = 2 + 4 - 1 =
            ' 5, so rows 2..10 and columns 1..5 are visited.
            EndRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            FirstCol = 1
            firstRow = 2

            ' In demo mode the scan stops at row 5000 however far the used range goes.
            If gREeCAATDemo = True Then
                If EndRow > 5000 Then
                    EndRow = 5000
                End If
            Else
            End If

            For rw = firstRow To EndRow
                For c = FirstCol To col

                    Try
                        Try


                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(rw, c) Is System.DBNull.Value Then
                                ' Exit For leaves only the column loop, so the scan carries on
                                ' with the next row.
                                Exit For

                            Else

                                If Rb_EntireContents.Checked = True Then

                                    ' The cell's displayed text (.text), not its underlying value,
                                    ' is compared after lowercasing both sides. A date or number
                                    ' therefore matches as it is formatted on screen.
                                    If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(rw, c).text.ToString) = LCase(findvalue) Then
                                        Dim cellVal As String = Nothing
                                        cell = Globals.ThisAddIn.Application.ActiveSheet.Cells(rw, c).address
                                        Dim a As String = cell
                                        Dim words() As String
                                        ' An address such as "$B$7" splits into {"", "B", "7"}, so
                                        ' words(1) is the column letter and words(2) is the row
                                        ' number.
                                        words = a.Split("$")
                                        Dim cellrow As String
                                        cellrow = words(2)
                                        ' Cells accepts the column letter, so Cells(1, "B") gives
                                        ' the header above the hit. That header decides whether
                                        ' the hit's column is one of the checked ones.
                                        cellVal = Globals.ThisAddIn.Application.Cells(1, words(1)).text
                                        ' Only a checked item whose text equals the header records
                                        ' the hit, then the loop exits. A cell is listed at most
                                        ' once even if the header name appears twice in the list.
                                        For t = 0 To clb_Column.Items.Count - 1
                                            If clb_Column.GetItemChecked(t) = True Then
                                                If clb_Column.Items(t).ToString = cellVal Then
                                                    ' A hit in row 1 is the header itself and is not
                                                    ' listed.
                                                    If cellrow = 1 Then
                                                        Exit For
                                                    End If
                                                    Dim str() As String = New String() {cellVal, cell, Globals.ThisAddIn.Application.ActiveSheet.Cells(rw, c).text}
                                                    dgv_Find.Rows.Add(str)
                                                    Exit For

                                                End If

                                            Else
                                                ' Unchecked columns are skipped, so their cells
                                                ' never appear in the results.
                                                Continue For

                                            End If
                                        Next
                                    End If
                                ElseIf Rb_Contains.Checked = True Then
                                    ' This is a substring test. String.Contains is case-sensitive
                                    ' whatever Option Compare says, which is why both sides are
                                    ' lowercased here.
                                    If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(rw, c).text.ToString).Contains(LCase(findvalue)) Then
                                        Dim cellVal As String = Nothing
                                        cell = Globals.ThisAddIn.Application.ActiveSheet.Cells(rw, c).address
                                        Dim a As String = cell
                                        Dim words() As String
                                        words = a.Split("$")
                                        Dim cellrow As String
                                        cellrow = words(2)
                                        cellVal = Globals.ThisAddIn.Application.Cells(1, words(1)).text
                                        For t = 0 To clb_Column.Items.Count - 1
                                            If clb_Column.GetItemChecked(t) = True Then
                                                If clb_Column.Items(t).ToString = cellVal Then
                                                    If cellrow = 1 Then
                                                        Exit For
                                                    End If
                                                    Dim str() As String = New String() {cellVal, cell, Globals.ThisAddIn.Application.ActiveSheet.Cells(rw, c).text}
                                                    dgv_Find.Rows.Add(str)
                                                    Exit For

                                                End If

                                            Else
                                                Continue For

                                            End If
                                        Next
                                    End If

                                End If
                            End If
                        Catch ex As Exception
                            ' Any error reading a cell ends the column loop for this row only. The
                            ' scan moves on to the next row without a message.
                            Exit For
                        End Try
                    Catch ex As Exception
                        EndPrb()
                        MessageBox.Show("Could not complete Find", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End Try

                Next

            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub dgv_Find_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_Find.CellClick
        Try

            ' If there is no current cell, or its address value is empty, the exception is
            ' swallowed and nothing is selected.
            Dim rowIndex As Integer = dgv_Find.CurrentCell.RowIndex
            Dim SelRange As String = dgv_Find.Rows(rowIndex).Cells(1).Value.ToString
            Globals.ThisAddIn.Application.[Range](SelRange).Select()
        Catch ex As Exception
        End Try

    End Sub


    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub tb_FindValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_FindValue.TextChanged

    End Sub


    Private Sub clb_Column_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles clb_Column.SelectedIndexChanged

    End Sub

  

    ''' <summary>
    ''' Export repeats the find as a query over the whole table rather than reusing the grid's rows.
    ''' The result is therefore not limited to the sheet's used range or the demo row cap.
    ''' </summary>
    Private Sub btn_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Export.Click

        StartPrB()
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

        Dim d As Data.DataSet = New Data.DataSet
        Dim cmd As OleDbCommand = New OleDbCommand
        Dim sqlstr As String
        Dim da As OleDbDataAdapter = New OleDbDataAdapter

        Dim Ds As DataSet = New DataSet
        Try
            Dim flds As String = Nothing
            Dim cols As String = Nothing
            Dim val As String = Nothing
            ' The value is lowercased to match the lcase() in the query, and single quotes are
            ' doubled for the SQL literal: O'Neil becomes o''neil. [, % and _ are bracketed so
            ' they match themselves, not as wildcards.
            val = LCase(tb_FindValue.Text.ToString).Replace("[", "[[]").Replace("%", "[%]").Replace("_", "[_]").Replace("'", "''")
           
            ' With fields Name and City this builds ",[Name],[City]", and the leading comma is
            ' trimmed off below.
            For i = 0 To gCFOrderFields.Count - 1
                flds &= ",[" & gCFOrderFields(i) & "]"
            Next

            flds = flds.TrimStart(",")
            ' Each checked column adds "lcase([Col]) like '%val%' or ", so a row matches if any
            ' checked column contains the value.
            For t = 0 To clb_Column.Items.Count - 1
                If clb_Column.GetItemChecked(t) = True Then
                    cols &= " lcase([" & clb_Column.Items(t).ToString & "]) like '%" & val & "%' or "
                End If
            Next

            ' cols is only assigned inside the loop, so it stays Nothing when no column is
            ' checked.
            If cols Is Nothing Then
                EndPrb()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                MessageBox.Show("Please select at least one column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' These three trims remove the trailing " or ". For example, "...like '%lon%' or "
            ' becomes "...or", then "...o", then "...like '%lon%'". The quote before "or" stops
            ' the trims from eating further.
            cols = cols.TrimEnd(" ")
            cols = cols.TrimEnd("r")
            cols = cols.TrimEnd("o")

            ' For example: SELECT [Name],[City] from [Sheet] where lcase([City]) like '%lon%'.
            sqlstr = "SELECT " & flds & " from [" & GlobalVariable1.tabname & "] where " & (cols) & ""
            Try
                ' The function name and query are stored in globals before the audit-log fields
                ' are cleared and refilled from the current g-prefixed values. AddToAuditLog then
                ' reads this snapshot.
                GlobalVariable1.GFName = "FindAllFromFields"
                GlobalVariable1.gREQryStr = sqlstr
                GlobalVariable1.EmptyAuditLogVariables()
                'Start - setting values for Audit log
                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld
                Dim FrmRe As New FrmNavigate
                STartProgressBar()
                With FrmRe
                    ' A True result is taken to mean cDs.Tables(0) has been filled from gREQryStr.
                    ' A False result shows WINCER_Err_Msg and stops.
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

                    ' The row count is logged before the results window is shown.
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                    FrmRe.DataGridView1.DoubleBuffered(True)
                    ' The results window is modal, so the dispose and the close of this form wait
                    ' until the user closes it.
                    .ShowDialog()
                    .Dispose()
                End With
            Catch ex As Exception
            End Try

            EndPrb()
        Catch ex As Exception
            EndPrb()
            MsgBox(ex.ToString)
        End Try
        EndPrb()
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        ' The find form closes after every export run that gets this far, including when errors
        ' were caught above.
        Me.Close()

    End Sub

    
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            ' Checking or unchecking Select All sets every column in the list, which decides which
            ' columns both Find and Export search.
            SelectAll(clb_Column)
        Else
            UnSelectAll(clb_Column)
        End If
    End Sub

    Private Sub Btn_Find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Find.Click

        ErrorProvider1.Clear()
        ' In VB an empty string equals Nothing, so an empty box shows the error and no search
        ' runs.
        If tb_FindValue.Text = Nothing Then
            ErrorProvider1.SetError(tb_FindValue, "Please enter the find value")
            Exit Sub
        End If
        StartPrB()
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

        Try
            If Len(tb_FindValue.Text) >= 1 Then
                FindAllValues()
                btn_Export.Enabled = True
            Else
                dgv_Find.Rows.Clear()
                btn_Export.Enabled = False
            End If
            ' Export ends up enabled only if the search produced at least one row, overriding the
            ' enable just above.
            If dgv_Find.Rows.Count = 0 Then
                btn_Export.Enabled = False
            Else
                btn_Export.Enabled = True
            End If

            EndPrb()
        Catch ex As Exception
            EndPrb()
        End Try
        EndPrb()
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
    End Sub

   
 
   
    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        ' Help is only offered outside server mode. The help file depends on the BI or TS
        ' selection state, with the default file otherwise, and all three open the same topic.
        If Svr_sCAAT_Active = False Then
            If GlobalVariable1.eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "By_Column(s).html")
            ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "By_Column(s).html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "By_Column(s).html")
            End If
        End If

    End Sub

    ''' <summary>
    ''' KeyDown and KeyUp are both handled, so after an arrow key the KeyUp pass selects the row the
    ''' grid has just moved to.
    ''' </summary>
    Private Sub dgv_Find_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_Find.KeyDown, dgv_Find.KeyUp
        Try

            Dim rowIndex As Integer = dgv_Find.CurrentCell.RowIndex
            Dim SelRange As String = dgv_Find.Rows(rowIndex).Cells(1).Value.ToString
            Globals.ThisAddIn.Application.[Range](SelRange).Select()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed when it closes.
        Using Frm As New Frm_TipOftheDay
            Frm.ShowDialog()
        End Using
    End Sub

End Class
