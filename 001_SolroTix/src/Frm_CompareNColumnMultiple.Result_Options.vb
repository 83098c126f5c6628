' Styles the comparison result grid from global option values, and drives the result-option panel
' from a shared count of ticked result-type boxes. It also toggles the workbook path controls and
' counts distinct key values in the secondary and third sheets through OLE DB. Each result-type
' CheckedChanged handler adds or removes one from Checklistcount and then re-decides which of two
' group boxes is shown, so the count is only right if it starts equal to the number of boxes
' already ticked. The select-all box relies on those same handlers firing for each box whose state
' it actually changes. With Option Compare Text, string comparisons in this file, such as the tag
' and option checks, ignore case.
Option Compare Text

Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization
Imports WINCER_GRD
Imports System.Math
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Excel
Imports System.Data.OleDb

Partial Public Class Frm_CompareNColumnMultiple
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the global grid options to DataGridView2 and then tags and formats each column by
    ''' its value type, so it must run after the columns exist. Any exception is swallowed, which
    ''' leaves the grid styled only up to the failing step.
    ''' </summary>
    Public Sub ResultDataGridViewSettings()

        Try
            ' Widths are measured once against the rows present now; rows added later are not
            ' re-measured by this call.
            DataGridView2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            DataGridView2.AllowUserToOrderColumns = True
            DataGridView2.SelectionMode = DataGridViewSelectionMode.CellSelect

            DataGridView2.AllowUserToAddRows = False
            DataGridView2.AllowUserToResizeRows = True
            DataGridView2.AllowUserToResizeColumns = True
            DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
            DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Control
            DataGridView2.RowHeadersDefaultCellStyle.BackColor = SystemColors.Control
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue
            DataGridView2.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
            DataGridView2.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
            DataGridView2.ForeColor = gOptionsResultsGrid_ForeColor
            DataGridView2.Font = gOptionsResultsGrid_Font
            Dim MyGridLine As Single
            MyGridLine = gOptionsMainGrid_GridLines

            ' The option is a Single, and each branch compares it with a numeric string that VB
            ' converts to a number. Values 0 and 2 give Raised, 1 Single, and any value outside 0 to
            ' 10, a fraction included, gives Single.
            If MyGridLine = "0" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf MyGridLine = "1" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
            ElseIf MyGridLine = "2" Then 'Inset/Raised
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf MyGridLine = "3" Then 'sunken/outset
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            ElseIf MyGridLine = "4" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.None
            ElseIf MyGridLine = "5" Then 'Vertical Single
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            ElseIf MyGridLine = "6" Then 'Vertical InSet/raised
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
            ElseIf MyGridLine = "7" Then 'Vertical Sunken/outset
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
            ElseIf MyGridLine = "8" Then 'horizontal singlie
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            ElseIf MyGridLine = "9" Then 'Horizontal raised
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
            ElseIf MyGridLine = "10" Then 'horizontal sunken
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
            Else
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
            End If

            'Set Alignment accordingly
            For Each DataColoumn As Object In DataGridView2.Columns
                ' Every column type, check box columns included, has a ValueType; a column with none
                ' throws here, and the outer Catch then ends the method, skipping the remaining columns
                ' and the whole format loop.
                Dim DColType As String = CType(DataColoumn, DataGridViewColumn).ValueType.FullName
                ' Sorts each column into one of three tags from its value type: "S" for text-like
                ' types, "c" for numeric ones, and "D" for date and time types. A column whose
                ' type is in none of the lists keeps its old Tag and gets no alignment or format
                ' below.
                If DColType = "S" OrElse DColType = "System.String" OrElse DColType = "System.Boolean" OrElse DColType = "System.Byte" OrElse DColType = "System.Char" Then
                    DataColoumn.tag = "S"
                ElseIf DColType = "N" OrElse DColType = "c" OrElse DColType = "System.Decimal" OrElse DColType = "System.Double" OrElse DColType = "System.Int16" OrElse DColType = "System.Int32" OrElse DColType = "System.Int64" OrElse DColType = "System.SByte" OrElse DColType = "System.Single" OrElse DColType = "System.UInt16" OrElse DColType = "System.UInt32" OrElse DColType = "System.UInt64" Then
                    DataColoumn.tag = "c"
                ElseIf DColType = "D" OrElse DColType = "System.DateTime" OrElse DColType = "System.TimeSpan" Then
                    DataColoumn.tag = "D"
                End If
            Next

            'New grid format options
            For Each dgColumn As DataGridViewColumn In DataGridView2.Columns
                ' Every column, tagged or not, is made not sortable, so header clicks never
                ' reorder the rows.
                dgColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                If dgColumn.Tag = "N" Or dgColumn.Tag = "c" Then
                    ' The option may hold either a name or the numeric value of the
                    ' DataGridViewContentAlignment member: 16 is MiddleLeft and 64 is MiddleRight.
                    ' So both "16" and "Left" give left alignment.
                    If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                        dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                        dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    ' The global numeric format string becomes the column's default format, and it
                    ' applies only to columns tagged "N" or "c".
                    DataGridView2.Columns(dgColumn.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                    ' This final assignment is only a default: numeric columns end up right-aligned
                    ' when the option above left NotSet.
                    If dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ElseIf dgColumn.Tag = "S" Then
                    ' String columns read their own alignment option, with the same 16 and 64
                    ' codes as the numeric branch. They also get word wrap, so long text grows the
                    ' row height when rows are resized to fit.
                    If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                        dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                        dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    dgColumn.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Dim nIndex = dgColumn.Index
                    If gOptionsMainGrid_Case = "Upper Case" Then
                    ElseIf gOptionsMainGrid_Case = "Lower Case" Then
                    End If
                    ' This final assignment leaves string columns left-aligned only when the string
                    ' alignment option left NotSet.
                    If dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf dgColumn.Tag = "D" Then
                    ' The date alignment option is compared through ToString, so a non-string
                    ' value holding 16, 32 or 64 works as well. The Else branch makes right
                    ' alignment the default for any other value.
                    If gOptionsMainGrid_DateAlignment.ToString() = "16" Or gOptionsMainGrid_DateAlignment.ToString() = "Left" Then
                        dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_DateAlignment.ToString() = "64" Or gOptionsMainGrid_DateAlignment.ToString() = "Right" Then
                        dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf gOptionsMainGrid_DateAlignment.ToString() = "32" Or gOptionsMainGrid_DateAlignment.ToString() = "Center" Then
                        dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Else
                        dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                    ' When no date format option is set, a fixed day-month-year pattern is used.
                    ' Its quoted hyphens print literally, whatever the culture's date separator
                    ' is.
                    If gOptionsMainGrid_Date = Nothing Then
                        DataGridView2.Columns(dgColumn.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                    Else
                        DataGridView2.Columns(dgColumn.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                    End If
                    ' This final assignment leaves date columns right-aligned only when the date
                    ' alignment option left NotSet.
                    If dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Releases a COM object through Marshal.ReleaseComObject and then forces a garbage collection.
    ''' Errors from the release are swallowed.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            ' obj is passed ByVal, so this clears only the local parameter and leaves the caller's
            ' variable still pointing at the released object.
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Because it sits in Finally, the collection runs whether the release succeeded or
            ' threw.
            GC.Collect()

        End Try
    End Sub

    ''' <summary>
    ''' Sets all six result-type boxes to this box's state. WinForms raises CheckedChanged only when
    ''' a value really changes, so each box's handler adjusts Checklistcount only for the boxes that
    ''' flip. Chk_AllInBoth may refuse the tick and clear itself again.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            Chk_MatchBothTable.Checked = True
            Chk_OnlyInPrimary.Checked = True
            Chk_OnlyInSecondary.Checked = True
            Chk_OnlyInThird.Checked = True
            Chk_AllInPrimary.Checked = True
            Chk_AllInBoth.Checked = True
        Else
            Chk_MatchBothTable.Checked = False
            Chk_OnlyInPrimary.Checked = False
            Chk_OnlyInSecondary.Checked = False
            Chk_OnlyInThird.Checked = False
            Chk_AllInPrimary.Checked = False
            Chk_AllInBoth.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps Checklistcount in step with this box. When more than one result type is ticked, the
    ''' options group is swapped for the location group. For example, ticking two boxes from a count
    ''' of 0 gives 1, which keeps options visible, and then 2, which shows the location group.
    ''' </summary>
    Private Sub Chk_MatchBothTable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_MatchBothTable.CheckedChanged
        If Chk_MatchBothTable.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_MatchBothTable.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same counter update and group switch as the other result-type boxes, driven by the
    ''' primary-only box.
    ''' </summary>
    Private Sub Chk_OnlyInPrimary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_OnlyInPrimary.CheckedChanged
        If Chk_OnlyInPrimary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_OnlyInPrimary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same counter update and group switch, driven by the secondary-only box.
    ''' </summary>
    Private Sub Chk_OnlyInSecondary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_OnlyInSecondary.CheckedChanged
        If Chk_OnlyInSecondary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_OnlyInSecondary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same counter update and group switch, driven by the third-table-only box.
    ''' </summary>
    Private Sub Chk_OnlyInThird_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_OnlyInThird.CheckedChanged
        If Chk_OnlyInThird.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_OnlyInThird.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same counter update and group switch, driven by the all-in-primary box.
    ''' </summary>
    Private Sub Chk_AllInPrimary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_AllInPrimary.CheckedChanged
        If Chk_AllInPrimary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_AllInPrimary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Like the other result-type handlers, but a tick is only kept when the primary, secondary and
    ''' third field lists hold the same number of items.
    ''' </summary>
    Private Sub Chk_AllInBoth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_AllInBoth.CheckedChanged
        If Chk_AllInBoth.Checked = True Then
            Checklistcount = Checklistcount + 1
            ' Only item counts are compared, not names. Three lists of three columns pass even if
            ' their names differ.
            If Lst_PriFld.Items.Count = Lst_SecFld.Items.Count And Lst_PriFld.Items.Count = Lst_3WayFld.Items.Count Then
            Else
                MessageBox.Show("Column name mismatched.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Clearing the box re-enters this handler through the ElseIf branch, which
                ' subtracts the one just added and updates the groups. The count therefore ends
                ' unchanged, and Exit Sub stops this outer call from updating the groups a second
                ' time.
                Chk_AllInBoth.Checked = False
                Exit Sub
            End If
        ElseIf Chk_AllInBoth.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Hides the folder path, template name and browse controls when an existing workbook is the
    ''' target. Rb_NewWorkbook_CheckedChanged does the reverse, so when the two buttons are
    ''' exclusive, both handlers fire on a switch and agree on the result.
    ''' </summary>
    Private Sub Rb_ExistingWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExistingWorkbook.CheckedChanged
        Try
            If Rb_ExistingWorkbook.Checked = True Then

                Label4.Visible = False
                Txt_Selectedpath.Visible = False
                Txt_TempName.Visible = False
                Btn_Selectpath.Visible = False

            Else

                Label4.Visible = True
                Txt_Selectedpath.Visible = True
                Txt_TempName.Visible = True
                Btn_Selectpath.Visible = True

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Rb_NewWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        Try
            If Rb_NewWorkbook.Checked = True Then

                Label4.Visible = True
                Txt_Selectedpath.Visible = True
                Txt_TempName.Visible = True
                Btn_Selectpath.Visible = True

            Else

                Label4.Visible = False
                Txt_Selectedpath.Visible = False
                Txt_TempName.Visible = False
                Btn_Selectpath.Visible = False

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_SelectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Selectpath.Click
        Try

            ' A cancelled dialog leaves the current path text unchanged.
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Txt_Selectedpath.Text = FolderBrowserDialog1.SelectedPath
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Counts the distinct values of the selected secondary field in the selected secondary sheet
    ''' and stores the count as text in Validation. Nothing is caught here: a failing query
    ''' propagates to the caller, while Finally still closes the connection.
    ''' </summary>
    Private Sub FillStatistics()
        Dim DatabaseConn As OleDbConnection

        ' The demo flag switches the source to a fixed Access database file. Otherwise the source
        ' is the workbook path in s, read with HDR=YES so that the first sheet row supplies the
        ' column names used in the query.
        If gREeCAATDemo = True Then
            DatabaseConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=" & "" & ";")

        Else
            DatabaseConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"";")

        End If
        DatabaseConn.Open()
        Try
        Dim strSelectQuery As String = Nothing
        Dim dbCommand As New OleDbCommand
        ' The field and sheet names are bracketed and spliced into the SQL, and the sheet gets the
        ' "$" suffix the Excel provider uses for a whole worksheet. A sheet combo with no
        ' selection throws on ToString before any command is built.
        strSelectQuery = "SELECT Count(*) As N From (SELECT DISTINCT([" & Lst_SecFld.SelectedItem & "]) From [" & Cbo_SecSht.SelectedItem.ToString & "$])"
        dbCommand = New OleDbCommand(strSelectQuery, DatabaseConn)
        Dim dbReader As OleDbDataReader = dbCommand.ExecuteReader()
        ' Count returns a single row, so the loop assigns once. If no row came back, Validation
        ' would keep its earlier value.
        While dbReader.Read()
            Validation = dbReader.Item(0).ToString()
        End While
        dbReader.Close()
        dbCommand.Cancel()
        Finally
            DatabaseConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same distinct-value count as FillStatistics, but for the third table's selected field and
    ''' sheet, with the result written to Validation1.
    ''' </summary>
    Private Sub FillStatistics1()
        Dim DatabaseConn As OleDbConnection

        If gREeCAATDemo = True Then
            DatabaseConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=" & "" & ";")

        Else
            DatabaseConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"";")

        End If
        DatabaseConn.Open()
        Try
        Dim strSelectQuery As String = Nothing
        Dim dbCommand As New OleDbCommand
        strSelectQuery = "SELECT Count(*) As N From (SELECT DISTINCT([" & Lst_3WayFld.SelectedItem & "]) From [" & Cbo_3WaySht.SelectedItem.ToString & "$])"
        dbCommand = New OleDbCommand(strSelectQuery, DatabaseConn)
        Dim dbReader As OleDbDataReader = dbCommand.ExecuteReader()
        While dbReader.Read()
            Validation1 = dbReader.Item(0).ToString()
        End While
        dbReader.Close()
        dbCommand.Cancel()
        Finally
            DatabaseConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Selects or clears every entry of the primary field list by the box's state, through the
    ''' shared SelectAll and UnSelectAll helpers.
    ''' </summary>
    Private Sub Lst_SF_3_PriFld_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lst_SF_3_PriFld_SelectAll.CheckedChanged
        If Lst_SF_3_PriFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_3_PriFld)
        Else
            UnSelectAll(Lst_SF_3_PriFld)
        End If
    End Sub

    ''' <summary>
    ''' Same select-all toggle for the secondary field list.
    ''' </summary>
    Private Sub Lst_SF_3_SecFld_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lst_SF_3_SecFld_SelectAll.CheckedChanged
        If Lst_SF_3_SecFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_3_SecFld)
        Else
            UnSelectAll(Lst_SF_3_SecFld)
        End If
    End Sub

    ''' <summary>
    ''' Same select-all toggle for the third field list.
    ''' </summary>
    Private Sub Lst_SF_3_ThdFld_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lst_SF_3_ThdFld_SelectAll.CheckedChanged
        If Lst_SF_3_ThdFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_3_ThdFld)
        Else
            UnSelectAll(Lst_SF_3_ThdFld)
        End If
    End Sub
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed by Using as soon as it closes.
        Using frmTip As New Frm_TipOftheDay
            frmTip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Shows the location group only while the Excel sheet output is chosen. The result-type
    ''' handlers also set this group's visibility, so whichever handler runs last decides it.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Grb_SelectLocation.Visible = True
        Else
            Grb_SelectLocation.Visible = False
        End If
    End Sub
End Class
