' A modal Excel add-in dialog that hides worksheet rows based on how cells in one chosen column
' are formatted or what they contain. It can also undo this by unhiding every row. Load fills the
' field list, and the radio-button handlers enable or show the matching option groups. The colour
' handlers keep the chosen colour in shared R, G and B fields, which Btn_OK_Click reads later.
' Btn_OK_Click finds the column by its header text in row 1 and then either hides rows cell by
' cell or applies an AutoFilter by cell colour.
Option Compare Text

Imports Microsoft.Office.Interop

Public Class Frm_SpecialFilter
    ''' <summary>
    ''' Holds a colour packed as R + G*256 + B*65536. Both colour handlers unpack it into R, G and
    ''' B, and Btn_OK_Click uses those parts for the background-colour filter.
    ''' </summary>
    Dim intResult As Long
    Dim R As Long
    Dim G As Long
    Dim B As Long
    ''' <summary>
    ''' Holds the 1-based position of the selected field, used as the AutoFilter Field index. It
    ''' keeps its earlier value if no field matches.
    ''' </summary>
    Dim CNum As Integer = 0
    Private Sub Frm_SpecialFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Special Filter"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Special Filter"
        Else
            QuickTip = "Special Filter"
        End If
        Try
            Stylize(Me)
            ' With no fields the form disposes itself and returns before the combo box is filled.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Return
            End If
            Cbo_SelectFlds.Items.Clear()
            ' This placeholder sits at index 0, and Btn_OK_Click refuses to run while it is still
            ' selected.
            Cbo_SelectFlds.Items.Add("-Please Select Field-")
            For ii = 0 To gCFOrderFields.Count - 1
                Cbo_SelectFlds.Items.Add(gCFOrderFields(ii))
            Next ii
            Cbo_SelectFlds.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' This handler and the next one mirror each other, so the option groups follow whichever radio
    ''' button ends up checked.
    ''' </summary>
    Private Sub Rb_FilterOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_FilterOn.CheckedChanged
        If Rb_FilterOn.Checked = True Then
            Grp_SelectFld.Enabled = True
            Grp_FilterBasedOn.Enabled = True
        ElseIf Rb_RemoveSpecialFilter.Checked = True Then
            Grp_SelectFld.Enabled = False
            Grp_FilterBasedOn.Enabled = False
        End If
    End Sub

    Private Sub Rb_RemoveSpecialFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_RemoveSpecialFilter.CheckedChanged
        If Rb_RemoveSpecialFilter.Checked = True Then
            Grp_SelectFld.Enabled = False
            Grp_FilterBasedOn.Enabled = False
        ElseIf Rb_FilterOn.Checked = True Then
            Grp_SelectFld.Enabled = True
            Grp_FilterBasedOn.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all seven criterion radio buttons. The colour swatch group is shown only
    ''' while Background Color is checked.
    ''' </summary>
    Private Sub Rb_BackgroundColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Bold.CheckedChanged, Rb_BackgroundColor.CheckedChanged, Rb_Italic.CheckedChanged, Rb_StrikeThrough.CheckedChanged, Rb_Comments.CheckedChanged, Rb_Formulas.CheckedChanged, Rb_Merged.CheckedChanged
        If Rb_BackgroundColor.Checked = True Then
            Grp_BackgroundColor.Visible = True
            Try
                ' This is the default colour: 65535 gives R = 255, G = 255 and B = 0. It is
                ' written into R, G and B so the filter has a colour even if no colour is picked.
                intResult = 65535
                R = intResult Mod 256
                G = (intResult \ 256) Mod 256
                B = (intResult \ 65536) Mod 256
                PictureBox1.BackColor = System.Drawing.Color.FromArgb(R, G, B)
            Catch ex As Exception

            End Try
        Else
            Grp_BackgroundColor.Visible = False
        End If
    End Sub

    Private Sub Btn_SelectColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectColor.Click
        Try
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' ToWin32 packs the colour as R + G*256 + B*65536, and the Mod/\ arithmetic below
                ' reverses that packing.
                intResult = ColorTranslator.ToWin32(ColorDialog1.Color)
            Else
                Exit Sub
            End If
            Try
                R = intResult Mod 256
                G = (intResult \ 256) Mod 256
                B = (intResult \ 65536) Mod 256
                PictureBox1.BackColor = System.Drawing.Color.FromArgb(R, G, B)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and screen updating are switched off for the whole operation. Every exit path
        ' except the early returns turns them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()
        Try
            ' The remove path unhides every row on the sheet and closes without checking the field
            ' selection.
            If Rb_RemoveSpecialFilter.Checked = True Then
                Globals.ThisAddIn.Application.Cells.Select()
                Globals.ThisAddIn.Application.Selection.EntireRow.Hidden = False
                Globals.ThisAddIn.Application.Range("A1").Select()
                Close()
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If
        Catch ex As Exception
            EndProgressBar()
            Exit Sub
        End Try
        ' Option Compare Text makes this comparison, and the field match below, ignore case.
        If Cbo_SelectFlds.SelectedItem = "-Please Select Field-" Then
            EndProgressBar()
            MessageBox.Show("Please select field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        STartProgressBar()
        Try
            ' If a name appears more than once, the last match wins. AutoFilter counts fields from
            ' column A, so this position is taken as the column number.
            For nf = 0 To gCFOrderFields.Count - 1
                If Cbo_SelectFlds.SelectedItem = gCFOrderFields(nf) Then
                    CNum = nf + 1
                End If
            Next nf
        Catch ex As Exception

        End Try
        Try
            Dim WorkBookName As String = Nothing, ColumnName_1 As String = Nothing, ColumnName_2 As String = Nothing, RowCount As Integer = 0
            WorkBookName = Cbo_SelectFlds.SelectedItem.ToString
            Globals.ThisAddIn.Application.Rows("1:1").Select()
            ' Finds the exact header text in row 1. If it is missing, Find returns Nothing and the
            ' Select call throws, which the outer Catch absorbs before the form closes.
            Globals.ThisAddIn.Application.Selection.Find(What:=WorkBookName, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:= _
          Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, _
          SearchFormat:=False).Select()
            ColumnName_1 = Globals.ThisAddIn.Application.Selection.Address
            ' The result is joined with row numbers to build data ranges such as X2:X{RowCount}.
            ColumnName_2 = REMOVEALPHA(ColumnName_1)
            ' The used range's row count is taken as the last data row.
            RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            ' Each per-cell branch starts at row 2 so the header stays visible. It hides the rows
            ' whose cell lacks the chosen property, leaving only matching rows shown.
            If Rb_Bold.Checked = True Then
                Globals.ThisAddIn.Application.Range(ColumnName_2 & "2:" & ColumnName_2 & RowCount).Select()
                For Each oCell As Microsoft.Office.Interop.Excel.Range In Globals.ThisAddIn.Application.Selection
                    If oCell.Font.Bold = False Then
                        oCell.EntireRow.Hidden = True
                    End If
                Next
                Globals.ThisAddIn.Application.Range("A1").Select()

            ElseIf Rb_Italic.Checked = True Then
                Globals.ThisAddIn.Application.Range(ColumnName_2 & "2:" & ColumnName_2 & RowCount).Select()
                For Each oCell As Microsoft.Office.Interop.Excel.Range In Globals.ThisAddIn.Application.Selection
                    If oCell.Font.Italic = False Then
                        oCell.EntireRow.Hidden = True
                    End If
                Next
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf Rb_StrikeThrough.Checked = True Then
                Globals.ThisAddIn.Application.Range(ColumnName_2 & "2:" & ColumnName_2 & RowCount).Select()
                For Each oCell As Microsoft.Office.Interop.Excel.Range In Globals.ThisAddIn.Application.Selection
                    If oCell.Font.Strikethrough = False Then
                        oCell.EntireRow.Hidden = True
                    End If
                Next
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf Rb_Comments.Checked = True Then
                Globals.ThisAddIn.Application.Range(ColumnName_2 & "2:" & ColumnName_2 & RowCount).Select()
                ' SpecialCells throws when the range has no comments. That error is caught and
                ' leaves the sheet unfiltered.
                Globals.ThisAddIn.Application.Selection.SpecialCells(Excel.XlCellType.xlCellTypeComments).Select()
                With Globals.ThisAddIn.Application.Selection.Interior
                    .Pattern = Excel.XlPattern.xlPatternSolid
                    .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                    ' 49407 equals RGB(255, 192, 0) (255 + 192*256), which is the colour filtered
                    ' on below. So only the cells just shaded with comments remain visible.
                    .Color = 49407
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
                Globals.ThisAddIn.Application.Range(ColumnName_2 & "1").Select()
                ' Calling AutoFilter on the header cell toggles the sheet's filter before the
                ' colour criterion is applied across the whole sheet.
                Globals.ThisAddIn.Application.Selection.AutoFilter()
                Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=CNum, Criteria1:=RGB(255, 192, 0), Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf Rb_Formulas.Checked = True Then
                Globals.ThisAddIn.Application.Range(ColumnName_2 & "2:" & ColumnName_2 & RowCount).Select()
                For Each oCell As Microsoft.Office.Interop.Excel.Range In Globals.ThisAddIn.Application.Selection
                    If oCell.HasFormula = False Then
                        oCell.EntireRow.Hidden = True
                    End If
                Next
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf Rb_Merged.Checked = True Then
                Globals.ThisAddIn.Application.Range(ColumnName_2 & "2:" & ColumnName_2 & RowCount).Select()
                For Each oCell As Microsoft.Office.Interop.Excel.Range In Globals.ThisAddIn.Application.Selection
                    If oCell.MergeCells = False Then
                        oCell.EntireRow.Hidden = True
                    End If
                Next
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf Rb_BackgroundColor.Checked = True Then
                Globals.ThisAddIn.Application.Range(ColumnName_2 & "1").Select()
                Globals.ThisAddIn.Application.Selection.AutoFilter()
                ' Uses the R, G and B values left by the default or by the last colour picked. RGB
                ' rebuilds the same packed value that ToWin32 produced.
                Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=CNum, Criteria1:=RGB(R, G, B), Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                Globals.ThisAddIn.Application.Range("A1").Select()
            End If

        Catch ex As Exception

        End Try
        ' Runs after both success and swallowed errors, so the dialog always closes and Excel's
        ' display flags are restored.
        Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Restores the Excel flags in case an earlier step left them off.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' The help file is chosen by the same mode flags that the Load handler checks.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SpecialFilter.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SpecialFilter.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SpecialFilter.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using Abt_Form As New Frm_TipOftheDay
            Abt_Form.ShowDialog()
        End Using
    End Sub


End Class
