' Applies the user's global grid options to the results grid DataGridView2 and handles several
' small form controls. ResultDataGridViewSettings first sets grid-wide behaviour and colours, then
' picks a border style, then tags each column by its value type. A second pass reads those tags to
' set each column's alignment, wrapping and display format, so the tagging loop must run first.
' Option Compare Text makes the string tests in this file case-insensitive, so "left" matches
' "Left".
Option Compare Text

Imports System.Data.OleDb
Imports WINCER_GRD.Constants
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_PF

Partial Public Class Frm_Link_Analysis_New
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception jumps to the empty Catch and skips every later step, leaving only the settings
    ''' applied before it.
    ''' </summary>
    Public Sub ResultDataGridViewSettings()
        Try
            DataGridView2.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells)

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
            ' This replaces the LightSteelBlue set just above, so the row header selection colour
            ' comes from the results grid back colour option.
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
            DataGridView2.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
            DataGridView2.ForeColor = gOptionsResultsGrid_ForeColor
            DataGridView2.Font = gOptionsResultsGrid_Font

            Dim CorrectIndex As Single

            ' If the option cannot be converted to Single, this throws and the Catch skips the
            ' border style and all column formatting.
            CorrectIndex = gOptionsMainGrid_GridLines

            ' The value is compared with the string labels numerically, so only whole values 0 to
            ' 10 pick a named style. Anything else, such as 11 or 2.5, falls to Single.
            Select Case CorrectIndex
                Case "0"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
                Case "1"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
                Case "2"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
                Case "3"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
                Case "4"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.None
                Case "5"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
                Case "6"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
                Case "7"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
                Case "8"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
                Case "9"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
                Case "10"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
                Case Else
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
            End Select

            ' Any kind of column is accepted. A column with no ValueType falls to Case Else and
            ' keeps its existing Tag.
            For Each LClm As Object In DataGridView2.Columns
                ' Column value types are grouped into three tags: "S" for text-like values, "c"
                ' for numbers and "D" for dates and time spans.
                Select Case CType(LClm, DataGridViewColumn).ValueType?.FullName
                    ' Byte and Boolean columns are tagged as text here, so they get the string
                    ' alignment and wrapping rather than the numeric format.
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        ' LClm is typed Object, so Tag is set through late binding.
                        LClm.tag = "S"
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        LClm.tag = "c"
                    Case "D", "System.DateTime", "System.TimeSpan"
                        LClm.tag = "D"
                    Case Else
                End Select
            Next


            ' Every column loses click-sorting, including columns whose tag matched none of the
            ' three groups.
            For Each LClm As DataGridViewColumn In DataGridView2.Columns
                LClm.SortMode = DataGridViewColumnSortMode.NotSortable
                ' The test also accepts "N", so a column that already carried the Tag "N" is
                ' treated as numeric.
                If LClm.Tag = "N" Or LClm.Tag = "c" Then

                    ' The alignment options accept either the DataGridViewContentAlignment number
                    ' or its name: 16 is MiddleLeft, 32 MiddleCenter and 64 MiddleRight.
                    If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                        LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                        LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        ' Numeric columns have no centred choice. "32" or "Center" lands here as
                        ' NotSet, and the check below then turns it into MiddleRight.
                        LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    ' The numeric option is used as a .NET format string for the cells, such as
                    ' "N2", which shows 1234.5 as 1,234.50 in a culture that groups thousands with
                    ' commas.
                    DataGridView2.Columns(LClm.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                    If LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf LClm.Tag = "S" Then
                    If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                        LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                        LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet

                    End If
                    ' Text wraps inside the cell instead of being cut off at the column edge.
                    LClm.DefaultCellStyle.WrapMode = DataGridViewTriState.True

                    Dim ColVal As Integer
                    ColVal = LClm.Index
                    Select Case gOptionsMainGrid_Case
                        Case "Upper Case"
                        Case "Lower Case"
                    End Select
                    ' A string alignment option that is neither left nor right ends up
                    ' left-aligned.
                    If LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ElseIf LClm.Tag = "D" Then
                    ' Unlike the numeric and string branches, dates can be centred, and any other
                    ' value goes straight to MiddleRight.
                    If gOptionsMainGrid_DateAlignment.ToString = "16" Or gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                        LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "64" Or gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                        LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "32" Or gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                        LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Else
                        LClm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If

                    ' In Visual Basic, a String compared with = Nothing is also true when it is
                    ' empty, so a blank date option gets the default pattern as well.
                    If gOptionsMainGrid_Date = Nothing Then
                        ' The hyphens are quoted so they stay literal in any culture. Day and
                        ' month show as two digits and the year as four.
                        DataGridView2.Columns(LClm.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                    Else
                        DataGridView2.Columns(LClm.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                    End If

                End If
            Next

        Catch
        End Try
    End Sub
    ''' <summary>
    ''' All four filter boxes follow the new state of the select-all box, so ticking it ticks all
    ''' four and clearing it clears all four.
    ''' </summary>
    Private Sub Chk_LA_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LA_SelectAll.CheckedChanged
        If Chk_LA_SelectAll.Checked = True Then
            Chk_FullyMatched1.Checked = True
            Chk_NotMatched1.Checked = True
            Chk_PartiallyMatched1.Checked = True
            Chk_Consolidated1.Checked = True
        ElseIf Chk_LA_SelectAll.Checked = False Then
            Chk_FullyMatched1.Checked = False
            Chk_NotMatched1.Checked = False
            Chk_PartiallyMatched1.Checked = False
            Chk_Consolidated1.Checked = False
        End If
    End Sub
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ' When Svr_sCAAT_Active is True, nothing happens and no help is shown.
        If Svr_sCAAT_Active = False Then
            ' The BI state is checked before the TS state, so when both are set, the BI help file
            ' wins. The TS file opens with no topic.
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "MultipleJoin.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "MultipleJoin.html")
            End If
        End If
    End Sub
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Dim obj As New Frm_TipOftheDay
        ' ShowDialog returns only after the tip form closes, and a form shown modally is not
        ' disposed on close, so it is disposed here.
        obj.ShowDialog()
        obj.Dispose()
    End Sub
    Private Sub Btn_Selectpath_Click(sender As Object, e As EventArgs) Handles Btn_Selectpath.Click
        Try
            Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()
            ' Only OK updates the path box, so Cancel keeps the earlier path. Any exception from
            ' the dialog is swallowed.
            If result = Windows.Forms.DialogResult.OK Then
                Txt_Selectedpath.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
