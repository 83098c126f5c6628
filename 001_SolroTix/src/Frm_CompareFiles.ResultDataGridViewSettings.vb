' Configures the results grid, DataGridView2, from global display options, and handles the
' compare-by combo box and the result-options check box of the file-compare form. Option Compare
' Text makes every string comparison in this file case-insensitive, including the Select Case
' tests and the "Left", "Right" and "True" checks. The grid setup runs in a fixed order: grid-wide
' settings first, then one loop tags each column by its value type, then a second loop aligns and
' formats each column from that tag. The two private fields carry state between calls of the combo
' box handler, so a field hidden from the field lists can be put back later.
Option Compare Text

#Region " IMPORTS " 

Imports System
Imports System.Drawing.Printing 'PrintDocument,PrintPageEventArgs
Imports System.Drawing
Imports System.Runtime.InteropServices

Imports System.Data.OleDb
Imports System.Security
Imports System.Security.AccessControl

Imports WINCER_PF
Imports Wincer_HtmlTextEditor

#End Region

Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

    Public Sub ResultDataGridViewSettings()

        ' Any exception from here on skips every remaining step with no message, and the settings
        ' already applied stay in place.
        Try
            Dim col As Object

            ' Widths are computed once here from the cells' contents at the moment of the call;
            ' none of the style changes below resizes the columns again.
            DataGridView2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            DataGridView2.AllowUserToOrderColumns = True
            DataGridView2.SelectionMode = DataGridViewSelectionMode.CellSelect
            DataGridView2.AllowUserToAddRows = False
            DataGridView2.AllowUserToResizeRows = True
            DataGridView2.AllowUserToResizeColumns = True

            DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
            DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.SystemColors.Control
            DataGridView2.RowHeadersDefaultCellStyle.BackColor = System.Drawing.SystemColors.Control
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = System.Drawing.Color.LightSteelBlue
            DataGridView2.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
            DataGridView2.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor

            ' The fore colour and font come from the results-grid options, while the selection
            ' back colour, border style, alignments and formats come from the main-grid options.
            DataGridView2.ForeColor = gOptionsResultsGrid_ForeColor
            DataGridView2.Font = gOptionsResultsGrid_Font

            Dim colstyle As Single
            ' If the option value cannot be converted to Single, this assignment throws and the
            ' Catch skips all column handling.
            colstyle = gOptionsMainGrid_GridLines

            ' A Single compared with these strings is compared as a number. 0 and 2 give
            ' Raised, 1 Single, and a fractional value or one outside 0 to 10 gives Single.
            Select Case colstyle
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

            ' This loop must run before the next one, which reads only the tags set here. A column
            ' whose type matches no case keeps whatever Tag it already had, so the next loop only
            ' marks it as not sortable.
            For Each col In DataGridView2.Columns
                ' Every column type, check box columns included, has a ValueType; a column with
                ' none throws here. The Catch then ends the method, so neither loop handles any later
                ' column.
                Select Case CType(col, DataGridViewColumn).ValueType.FullName
                    ' Boolean, Byte and Char columns are tagged as text, so they get the string
                    ' alignment and wrapping rather than the numeric format.
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        col.tag = "S"
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", _
                    "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        col.tag = "c"
                    Case "D", "System.DateTime", "System.TimeSpan"
                        col.tag = "D"
                End Select
            Next col

            For Each column As DataGridViewColumn In DataGridView2.Columns

                ' Every column is made not sortable, so clicking a header does not reorder the
                ' rows.
                column.SortMode = DataGridViewColumnSortMode.NotSortable

                If column.Tag = "N" Or column.Tag = "c" Then
                    ' The option may hold a DataGridViewContentAlignment number or a name: 16 is
                    ' MiddleLeft and 64 is MiddleRight. Center is not handled for numbers, so "32"
                    ' falls to NotSet and then becomes MiddleRight below.
                    If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If

                    ' The format applies only to the display; the cell values stay as they are.
                    DataGridView2.Columns(column.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric

                    ' Right alignment is only the default when the option above left NotSet; the
                    ' format comes from the preference.
                    If column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ElseIf column.Tag = "S" Then   ' s = string
                    If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    ' Wrapped text uses extra lines only when the row is tall enough, which the
                    ' user can adjust because row resizing is enabled above.
                    column.DefaultCellStyle.WrapMode = DataGridViewTriState.True

                    Dim strindex As Integer
                    strindex = column.Index

                    If gOptionsMainGrid_Case = "Upper Case" Then
                    ElseIf gOptionsMainGrid_Case = "Lower Case" Then
                    End If
                    If column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ElseIf column.Tag = "D" Then
                    ' ToString lets the option be either a number or a name. Unlike the other two
                    ' types, dates accept Center (32), and any unmatched value goes straight to
                    ' MiddleRight.
                    If gOptionsMainGrid_DateAlignment.ToString() = "16" Or gOptionsMainGrid_DateAlignment.ToString() = "Left" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_DateAlignment.ToString() = "64" Or gOptionsMainGrid_DateAlignment.ToString() = "Right" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf gOptionsMainGrid_DateAlignment.ToString() = "32" Or gOptionsMainGrid_DateAlignment.ToString() = "Center" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Else
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If

                    ' If the option is a String, VB's = treats Nothing and an empty string as
                    ' equal, so an empty setting also gets this pattern. The quoted hyphens are
                    ' literal, giving a two-digit day, a two-digit month and a four-digit year.
                    If gOptionsMainGrid_Date = Nothing Then
                        DataGridView2.Columns(column.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                    Else
                        DataGridView2.Columns(column.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                    End If
                    If column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hold the field that was removed from each field list for the current compare-by choice.
    ''' Nothing means no field was removed from that list.
    ''' </summary>
    Private prevMulGroupByPrimary As String = Nothing
    Private prevMulGroupBySecondary As String = Nothing

    Private Sub Mul_CboGroupBy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mul_CboGroupBy.SelectedIndexChanged
        Try
            ' A field missing from the secondary sheet is rejected before any list changes, so the
            ' fields removed for the earlier choice stay removed and both stored values are kept.
            If SecLstFld.Contains(Mul_CboGroupBy.SelectedItem.ToString) = False Then
                MessageBox.Show("Selected compare by field is not available in the secondary sheet", "eCAAT", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        Dim x As String
        x = Nothing
        x = Mul_CboGroupBy.SelectedItem.ToString
        ' The field removed for the previous compare-by field is put back first.
        If prevMulGroupByPrimary IsNot Nothing AndAlso Not Chk_PrimaryShtFlds.Items.Contains(prevMulGroupByPrimary) Then Chk_PrimaryShtFlds.Items.Add(prevMulGroupByPrimary)
        ' The field is remembered only if it was really in the list. For example, choosing
        ' "Amount" removes it and stores it; choosing "Date" next adds "Amount" back and stores
        ' "Date".
        prevMulGroupByPrimary = If(Chk_PrimaryShtFlds.Items.Contains(x), x, Nothing)
        Chk_PrimaryShtFlds.Items.Remove(x)

        Try
            ' A stored field is restored only while SecLstFld still contains it. An exception here
            ' leaves the secondary list partly updated, with no message.
            If prevMulGroupBySecondary IsNot Nothing AndAlso SecLstFld.Contains(prevMulGroupBySecondary) AndAlso Not Chk_SecondaryShtFlds.Items.Contains(prevMulGroupBySecondary) Then Chk_SecondaryShtFlds.Items.Add(prevMulGroupBySecondary)
            prevMulGroupBySecondary = If(Chk_SecondaryShtFlds.Items.Contains(x), x, Nothing)
            Chk_SecondaryShtFlds.Items.Remove(x)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_ResultOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_ResultOptions.Click
        Try
            ' Checking the box clears and hides both percent-difference boxes before the options
            ' dialog opens.
            If Chk_ResultOptions.Checked = True Then
                Chk_PercDiff_Primary.Checked = False
                Chk_PercDiff_Secondary.Checked = False
                Chk_PercDiff_Primary.Visible = False
                Chk_PercDiff_Secondary.Visible = False
                Dim frmO As New Frm_CompareFile_ResultOptions()
                ' ShowDialog blocks until the dialog closes, so the status test below sees
                ' whatever the flag holds after the dialog.
                frmO.ShowDialog()
            ElseIf Chk_ResultOptions.Checked = False Then
                Chk_PercDiff_Primary.Visible = True
                Chk_PercDiff_Secondary.Visible = True
            End If
            ' Setting Checked in code does not raise Click, so the percent-difference boxes are
            ' shown again here as well. Under Option Compare Text, "true" also matches.
            If ByFiles_CloseFormStatus = "True" Then
                ' This method does not reset ByFiles_CloseFormStatus, so while it stays "True",
                ' each later check of the box is undone as soon as the dialog closes.
                Chk_ResultOptions.Checked = False
                Chk_PercDiff_Primary.Visible = True
                Chk_PercDiff_Secondary.Visible = True
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
