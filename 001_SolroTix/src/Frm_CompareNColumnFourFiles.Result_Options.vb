' Styles the results grid from global option values and handles the result-side controls of the
' comparison form. ResultDataGridViewSettings tags each DataGridView2 column by its value type,
' then uses the tag to choose alignment, wrapping and display format. The result check boxes share
' the Checklistcount field: each handler moves it up or down by one, and then shows either the
' result-option group or the location group. The three FillStatistics methods each open their own
' OleDb connection, store a count string in a form field (Validation, Validation1 or Valid1) and
' close the connection. Option Compare Text makes every string comparison in this file ignore
' case, so option values such as "left" still match "Left".
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_CompareNColumnFourFiles
    Inherits System.Windows.Forms.Form

#Region "Validate Staistics For Equal Criteria"

#End Region

    ''' <summary>
    ''' Applies the option settings to DataGridView2 in three steps: whole-grid style, tagging each
    ''' column by value type, then per-tag alignment and format. Step 3 reads only the tags that
    ''' step 2 writes, so the two loops must run in this order. Any exception ends the method
    ''' silently, and whatever was set before it stays in place.
    ''' </summary>
    Public Sub ResultDataGridViewSettings()

        Try
            Dim gridColumn As DataGridViewColumn

            ' Column widths are fitted to cell content here, before the font and formats below are
            ' applied, so the widths reflect the grid's earlier font and formats.
            DataGridView2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            '////////////////////////// STEP 1 ///////////////////////////
            Me.DataGridView2.AllowUserToOrderColumns = True
            Me.DataGridView2.SelectionMode = DataGridViewSelectionMode.CellSelect
            Me.DataGridView2.AllowUserToAddRows = False
            Me.DataGridView2.AllowUserToResizeRows = True
            Me.DataGridView2.AllowUserToResizeColumns = True
            '=====================================================================================
            '  Modified for new options :: Date 26-Nov-2014
            '=====================================================================================
            Me.DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
            Me.DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Control

            Me.DataGridView2.RowHeadersDefaultCellStyle.BackColor = SystemColors.Control
            ' The row header selection back color set here is replaced a few lines down by
            ' gOptionsResultsGrid_BackColor, so the option value is the one that shows.
            Me.DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue

            ' Selected data cells take the main-grid option color, while the text color and font
            ' come from the results-grid options.
            Me.DataGridView2.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
            Me.DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
            Me.DataGridView2.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
            Me.DataGridView2.ForeColor = gOptionsResultsGrid_ForeColor
            Me.DataGridView2.Font = gOptionsResultsGrid_Font
            Dim n As Single = gOptionsMainGrid_GridLines
            ' n is a Single, so each string literal is converted and compared as a number. Values
            ' 0 and 2 give Raised, 1 Single, and anything fractional or outside 0 to 10 gives Single.
            ' If the option cannot convert to Single, the assignment above throws and the empty
            ' Catch skips every later step.
            If (n = "0") Then
                Me.DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf (n = "1") Then
                Me.DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
            ElseIf (n = "2") Then
                Me.DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf (n = "3") Then
                Me.DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            ElseIf (n = "4") Then
                Me.DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.None
            ElseIf (n = "5") Then
                Me.DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            ElseIf (n = "6") Then
                Me.DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
            ElseIf (n = "7") Then
                Me.DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
            ElseIf (n = "8") Then
                Me.DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            ElseIf (n = "9") Then
                Me.DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
            ElseIf (n = "10") Then
                Me.DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
            Else
                Me.DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
            End If
            '=====================================================================================

            '////////////////////////// STEP 2 ///////////////////////////
            For Each c As Object In DataGridView2.Columns
                ' Every column type, check box columns included, has a ValueType; a column with none
                ' throws here. The empty Catch then ends the method, so that column and every later one
                ' keep no Tag and get no format. Types not listed, such as Guid, also get no Tag,
                ' and step 3 only turns off their sorting.
                Select Case CType(c, DataGridViewColumn).ValueType.FullName
                    ' Boolean, Byte and Char columns are treated as text, so they get text
                    ' alignment and wrapping and no numeric format.
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        c.tag = "S"  'string
                    ' All integer and floating types, Decimal included, share the tag "c", which
                    ' step 3 treats as numeric.
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", _
                      "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        c.tag = "c"   'number
                    ' TimeSpan columns are grouped with DateTime, so they also receive the date
                    ' format string in step 3.
                    Case "D", "System.DateTime", "System.TimeSpan"
                        c.tag = "D"  ' Date

                End Select
            Next c
            '////////////////////////// STEP 3 ///////////////////////////

            For Each gridColumn In DataGridView2.Columns
                ' Sorting is turned off for every column, tagged or not, before any per-type
                ' styling.
                gridColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                If (gridColumn.Tag = "N" Or gridColumn.Tag = "c") Then
                    ' The option may hold either the number or the word. No Center value is
                    ' handled for numbers, so "Center" falls to NotSet and then becomes
                    ' MiddleRight below.
                    If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                        gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                        gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    ' The numeric format string applies to this same column, reached again through
                    ' its index.
                    DataGridView2.Columns.Item(gridColumn.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                    ' This sets the default alignment for numeric columns: MiddleRight, only when the
                    ' option branch above left NotSet.
                    If gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ElseIf gridColumn.Tag = "S" Then
                    '////////////// For textorientation in gridview
                    If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                        ' As with numbers, "Center" is not handled for text, so it ends as NotSet
                        ' and then becomes MiddleLeft below.
                        gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                        gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    Else
                        gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    ' Text in these columns wraps inside the cell rather than being cut at one
                    ' line. The extra lines show only when the row is tall enough, and users may
                    ' resize rows.
                    gridColumn.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Dim colIndex As Integer = gridColumn.Index
                    '////////////////////////// This is for Options  - "Capitalize"  ///////////////////////////
                    If gOptionsMainGrid_Case = "Upper Case" Then
                    ElseIf gOptionsMainGrid_Case = "Lower Case" Then
                    End If

                    ' Text columns default to MiddleLeft only when the option branch above left
                    ' NotSet.
                    If gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf gridColumn.Tag = "D" Then
                    '////////////// For textorientation in gridview

                    If gOptionsMainGrid_DateAlignment.ToString() = "16" Or gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                        ' Only the date branch handles "32" or "Center". Its Else sets MiddleRight
                        ' directly, so a date column never reaches the NotSet fallback further
                        ' down.
                        gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                    ElseIf gOptionsMainGrid_DateAlignment.ToString() = "64" Or gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                        gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    ElseIf gOptionsMainGrid_DateAlignment.ToString() = "32" Or gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                        gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Else
                        gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If

                    ' With no date option, dates show as two-digit day, two-digit month and
                    ' four-digit year, separated by literal hyphens.
                    If gOptionsMainGrid_Date = Nothing Then

                        DataGridView2.Columns.Item(gridColumn.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"

                    Else
                        DataGridView2.Columns.Item(gridColumn.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                    End If

                    ' Date columns default to MiddleRight only when the option branch above left NotSet.
                    If gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then gridColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Releases a COM object's runtime wrapper and then forces a full garbage collection on every
    ''' call. If obj is not a COM object, ReleaseComObject throws, the Catch swallows the error, and
    ''' GC.Collect still runs in the Finally.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing

        Finally
            GC.Collect()
        End Try
    End Sub

#Region "Results Checked Change Events"
    ''' <summary>
    ''' Setting each box raises that box's own CheckedChanged handler only when its value actually
    ''' changes. Boxes already in the target state therefore do not move Checklistcount again.
    ''' Chk_AllInBoth may refuse the tick and clear itself.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            Chk_MatchBothTable.Checked = True
            Chk_OnlyInPrimary.Checked = True
            Chk_OnlyInSecondary.Checked = True
            Chk_OnlyInThird.Checked = True
            Chk_OnlyInFourth.Checked = True
            Chk_AllInPrimary.Checked = True
            Chk_AllInBoth.Checked = True
        Else
            Chk_MatchBothTable.Checked = False
            Chk_OnlyInPrimary.Checked = False
            Chk_OnlyInSecondary.Checked = False
            Chk_OnlyInThird.Checked = False
            Chk_OnlyInFourth.Checked = False
            Chk_AllInPrimary.Checked = False
            Chk_AllInBoth.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Each result check box adds one to Checklistcount when ticked and subtracts one when cleared,
    ''' and all seven handlers share that counter.
    ''' </summary>
    Private Sub Chk_MatchBothTable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_MatchBothTable.CheckedChanged
        If Chk_MatchBothTable.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_MatchBothTable.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        ' With two or more boxes ticked, for example count 2, the location group replaces the
        ' result-option group. Clearing one, so the count drops back to 1, restores the
        ' result-option group.
        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False

        End If

    End Sub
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
    Private Sub Chk_OnlyInFourth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_OnlyInFourth.CheckedChanged
        If Chk_OnlyInFourth.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_OnlyInFourth.Checked = False Then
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
    Private Sub Chk_AllInBoth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_AllInBoth.CheckedChanged
        If Chk_AllInBoth.Checked = True Then
            Checklistcount = Checklistcount + 1
            ' Only the item counts of the primary, second and third field lists are compared.
            ' Equal counts let the tick stand, and the names themselves are not checked.
            If (Lst_PriFld.Items.Count = Lst_SecFld.Items.Count) And (Lst_PriFld.Items.Count = Lst_3WayFld.Items.Count) Then
            Else
                MessageBox.Show("Column name mismatched.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The count was already raised above, so clearing the box here re-enters this
                ' handler with Checked False. That inner call lowers the count again and updates
                ' the group visibility, and the outer call then exits. Example: count 1, tick
                ' gives 2, the refusal brings it back to 1.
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
#End Region

    ''' <summary>
    ''' This handler and Rb_NewWorkbook_CheckedChanged set the same four controls in opposite
    ''' senses. They agree whenever exactly one of the two buttons is checked.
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
            Dim objResult As DialogResult
            Dim s As String
            ' Cancelling the dialog leaves Txt_Selectedpath unchanged.
            objResult = FolderBrowserDialog1.ShowDialog()

            If (objResult <> Windows.Forms.DialogResult.OK) Then Exit Sub
            s = FolderBrowserDialog1.SelectedPath
            Txt_Selectedpath.Text = s
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Counts the distinct values in the selected second-source column and stores the count as a
    ''' string in Validation. Example: column values A, B, A give "2". There is no Catch, so an
    ''' exception reaches the caller after the Finally closes the connection.
    ''' </summary>
    Private Sub FillStatistics()
        Dim xConnection As OleDbConnection
        If gREeCAATDemo Then
            ' When gREeCAATDemo is true, the query runs against a fixed Access database file.
            ' Otherwise the Data Source is the value of s, opened as an Excel 12.0 workbook whose
            ' first row holds the column names (HDR=YES).
            xConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            xConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        xConnection.Open()
        Try
        Dim vselst As String = Nothing
        Dim xreader As OleDbDataReader
        Dim xcommand As New OleDbCommand
        ' The sheet name gets a "$" suffix so the provider reads it as a worksheet table. With no
        ' field selected, the brackets are left empty, and a missing sheet selection makes
        ' ToString throw before any query runs.
        vselst = "SELECT Count(*) As N From (SELECT DISTINCT([" & Lst_SecFld.SelectedItem & "]) From [" & Cbo_SecSht.SelectedItem.ToString & "$])"
        xcommand = New OleDbCommand(vselst, xConnection)
        xreader = xcommand.ExecuteReader()

        ' COUNT returns a single row, so the loop assigns Validation once.
        While xreader.Read
            Validation = xreader(0).ToString
        End While
        xreader.Close()
        xcommand.Cancel()
        Finally
            xConnection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as FillStatistics, but for the third-source field list and sheet, and the count
    ''' string goes to Validation1.
    ''' </summary>
    Private Sub FillStatistics1()
        Dim xConnection As OleDbConnection
        If gREeCAATDemo Then
            xConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            xConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        xConnection.Open()
        Try
        Dim vselst As String = Nothing
        Dim xreader As OleDbDataReader
        Dim xcommand As New OleDbCommand
        vselst = "SELECT Count(*) As N From (SELECT DISTINCT([" & Lst_3WayFld.SelectedItem & "]) From [" & Cbo_3WaySht.SelectedItem.ToString & "$])"
        xcommand = New OleDbCommand(vselst, xConnection)
        xreader = xcommand.ExecuteReader()

        While xreader.Read
            Validation1 = xreader(0).ToString
        End While
        xreader.Close()
        xcommand.Cancel()
        Finally
            xConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same steps again, for the fourth-source field list and sheet, and the count string goes to
    ''' Valid1.
    ''' </summary>
    Private Sub FillStatistics2()
        Dim xConnection As OleDbConnection
        If gREeCAATDemo Then
            xConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            xConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        xConnection.Open()
        Try
        Dim vselst As String = Nothing
        Dim xreader As OleDbDataReader
        Dim xcommand As New OleDbCommand
        vselst = "SELECT Count(*) As N From (SELECT DISTINCT([" & Lst_4thWayFld.SelectedItem & "]) From [" & Cbo_4thSht.SelectedItem.ToString & "$])"
        xcommand = New OleDbCommand(vselst, xConnection)
        xreader = xcommand.ExecuteReader()

        While xreader.Read
            Valid1 = xreader(0).ToString
        End While
        xreader.Close()
        xcommand.Cancel()
        Finally
            xConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each of these four check boxes selects or clears every entry of its matching list through
    ''' the shared SelectAll and UnSelectAll helpers.
    ''' </summary>
    Private Sub Lst_SF_3_PriFld_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lst_SF_3_PriFld_SelectAll.CheckedChanged
        If Lst_SF_3_PriFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_3_PriFld)
        Else
            UnSelectAll(Lst_SF_3_PriFld)
        End If
    End Sub

    Private Sub Lst_SF_3_SecFld_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lst_SF_3_SecFld_SelectAll.CheckedChanged
        If Lst_SF_3_SecFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_3_SecFld)
        Else
            UnSelectAll(Lst_SF_3_SecFld)
        End If
    End Sub

    Private Sub Lst_SF_3_ThdFld_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lst_SF_3_ThdFld_SelectAll.CheckedChanged
        If Lst_SF_3_ThdFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_3_ThdFld)
        Else
            UnSelectAll(Lst_SF_3_ThdFld)
        End If
    End Sub
    Private Sub Lst_SF_3_FourthFld_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lst_SF_3_FourthFld_SelectAll.CheckedChanged
        If Lst_SF_3_FourthFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_3_FourthFld)
        Else
            UnSelectAll(Lst_SF_3_FourthFld)
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally, and the Using block disposes it once the user closes it.
        Using tip As New Frm_TipOftheDay
            tip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' This handler and the result check box handlers all set Grb_SelectLocation.Visible, so
    ''' whichever event fires last decides whether the group shows.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Grb_SelectLocation.Visible = True
        Else
            Grb_SelectLocation.Visible = False
        End If
    End Sub

End Class
