' Counts space-separated words in the cell text of the active Excel instance, over one cell, a
' cell range, the used range of the active sheet, or every worksheet of the active workbook. The
' option buttons pick the scope and show or hide the address groups, while loading and the range
' option prefill the address boxes from the current selection. The OK handler turns off screen
' updating and alerts, runs the chosen count, reports the total in a message box and turns both
' settings back on before it returns. Every scope applies the same rule to each cell: Excel TRIM
' on the displayed text, then the number of spaces plus one.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.GlobalVariable1
Public Class Frm_CountWords
    ''' <summary>
    ''' The three address fields are set only by the OK handler from the text boxes and keep their
    ''' last values between clicks. Nothing else in this class reads them.
    ''' </summary>
    Dim RangeFrom As String = Nothing
    Dim RangeTo As String = Nothing
    Dim RangeCell As String = Nothing
    ''' <summary>
    ''' Prefills the address boxes from the Excel selection with the $ signs removed, so $B$2:$D$9
    ''' gives From B2 and To D9. Any failure, such as a selection with no readable address, is
    ''' ignored and leaves the boxes as they are.
    ''' </summary>
    Private Sub Frm_CountWords_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If eCAAT_TS_SelectState = True Then
            QuickTip = "Count Words"
        Else
            QuickTip = "Count Words"
        End If
        Try
            If Rb_SelectedRange.Checked = True Then
                Dim Address As String = Globals.ThisAddIn.Application.Selection.Address
                Address = Address.Replace("$", "")
                Txt_RangeFrom.Text = Address.Split(":")(0)
                Txt_RangeTo.Text = Address.Split(":")(1)
            Else
                If Rb_SelectedCell.Checked = True Then
                    Dim Address As String = Globals.ThisAddIn.Application.Selection.Address
                    Address = Address.Replace("$", "")
                    ' Only the text before the first colon is kept, so a multi-cell selection such
                    ' as B2:D9 puts its first cell, B2, in the box.
                    Txt_CellRange.Text = Address.Split(":")(0)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Btn_Ok_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Ok.Click
        ' Both settings stay off for the whole count. Each early Exit Sub below turns them back on
        ' itself, because it skips the restore lines at the end.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        STartProgressBar()
        Try
            If Rb_SelectedCell.Checked = True Then
                If Txt_CellRange.Text = "" Then
                    EndProgressBar()
                    MessageBox.Show("Please enter/select cell range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Exit Sub
                End If

                ' Count starts at 0, the default for Long, and adds up the words of every cell
                ' visited.
                Dim Count As Long
                ' Any error in this branch, such as an address Excel cannot read, ends it with the
                ' error message shown.
                Try
                    RangeCell = Txt_CellRange.Text
                    ' Joining the address with itself, as in B3:B3, makes a one-cell range.
                    ' Selecting it replaces the user's selection, and the loop then reads that
                    ' selection.
                    Globals.ThisAddIn.Application.Range(RangeCell & ":" & RangeCell).Select()
                    For Each i As Excel.Range In Globals.ThisAddIn.Application.Selection
                        ' Text is the cell as displayed, so a number formatted as 1,234 counts as
                        ' one word. Excel TRIM drops leading and trailing spaces and shrinks each
                        ' inner run of spaces to one, so repeated spaces do not add words.
                        Dim TextValue As String = Globals.ThisAddIn.Application.WorksheetFunction.Trim(i.Text)
                        ' A cell whose trimmed text is an empty string compares equal to Nothing
                        ' in VB, so it adds 0 rather than 1.
                        Dim WordCount As Long = 0

                        ' if cell is not empty then
                        If TextValue <> Nothing Then
                            ' Words are counted as spaces plus one: "  two  words " trims to "two
                            ' words", which is 9 characters, or 8 without the space, so 9 minus 8
                            ' plus 1 gives 2. Only the space character separates words here, so a
                            ' line break inside a cell does not.
                            WordCount = Len(TextValue) - Len(Replace(TextValue, " ", "")) + 1
                        End If
                        Count = Count + WordCount
                    Next
                    ' Afterwards A1 of the active sheet is selected, so the user's original
                    ' selection is not put back.
                    Globals.ThisAddIn.Application.Range("A1:A1").Select()
                    EndProgressBar()
                    ' The #,##0 format groups thousands, so 12345 shows as 12,345, using the
                    ' current culture's separator.
                    MessageBox.Show("There are total " & Format(Count, "#,##0") & " words in the selected cell", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Catch ex As Exception
                    EndProgressBar()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Else
                If Rb_SelectedRange.Checked = True Then
                    ' Or evaluates both sides. If either box is empty, the count stops before
                    ' Excel is touched.
                    If Txt_RangeFrom.Text = "" Or Txt_RangeTo.Text = "" Then
                        EndProgressBar()
                        MessageBox.Show("Please enter/select cell range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End If

                    Dim Count As Long
                    Try
                        RangeFrom = Txt_RangeFrom.Text
                        RangeTo = Txt_RangeTo.Text
                        ' From and To are joined as From:To, so C5 and A1 give C5:A1, which Excel
                        ' reads as the same rectangle as A1:C5.
                        Globals.ThisAddIn.Application.Range(RangeFrom & ":" & RangeTo).Select()
                        For Each i As Excel.Range In Globals.ThisAddIn.Application.Selection
                            Dim TextValue As String = Globals.ThisAddIn.Application.WorksheetFunction.Trim(i.Text)
                            Dim WordCount As Long = 0

                            ' if cell is not empty then
                            If TextValue <> Nothing Then
                                WordCount = Len(TextValue) - Len(Replace(TextValue, " ", "")) + 1
                            End If
                            Count = Count + WordCount
                        Next
                        Globals.ThisAddIn.Application.Range("A1:A1").Select()
                        EndProgressBar()
                        MessageBox.Show("There are total " & Format(Count, "#,##0") & " words in the selected range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Catch ex As Exception
                        EndProgressBar()
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    If Rb_ActiveSheet.Checked = True Then
                        Dim Count As Long
                        ' Unlike the cell and range branches, an error here shows no message. The
                        ' lines after the outer Try still end the progress bar and turn both
                        ' settings back on.
                        Try
                            ' UsedRange.Cells visits every cell in the used rectangle, blanks
                            ' included, and each blank adds nothing.
                            For Each i As Excel.Range In Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Cells
                                Dim TextValue As String = Globals.ThisAddIn.Application.WorksheetFunction.Trim(i.Text)
                                Dim WordCount As Long = 0

                                ' if cell is not empty then
                                If TextValue <> Nothing Then
                                    WordCount = Len(TextValue) - Len(Replace(TextValue, " ", "")) + 1
                                End If
                                Count = Count + WordCount
                            Next
                            Globals.ThisAddIn.Application.Range("A1:A1").Select()
                            EndProgressBar()
                            MessageBox.Show("There are total " & Format(Count, "#,##0") & " words in the worksheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Catch ex As Exception
                        End Try
                    Else
                        If Rb_ActiveWorkbook.Checked = True Then
                            ' The bar is ended before the Yes/No question and started again only
                            ' on Yes.
                            EndProgressBar()
                            Dim ans = MessageBox.Show("This might take a while to complete. Do you want to proceed? ", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                            If ans = DialogResult.Yes Then
                                STartProgressBar()
                                Dim Count As Long
                                Try
                                    STartProgressBar()
                                    ' The Worksheets collection holds only worksheets, so chart
                                    ' sheets are not counted.
                                    For Each tb As Excel.Worksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                        ' The inner loop reads each sheet's own UsedRange. Only
                                        ' visible sheets can be activated, so hidden sheets are
                                        ' counted without being activated.
                                        If tb.Visible = Excel.XlSheetVisibility.xlSheetVisible Then tb.Activate()
                                        For Each i As Excel.Range In tb.UsedRange.Cells
                                            Dim TextValue As String = Globals.ThisAddIn.Application.WorksheetFunction.Trim(i.Text)
                                            Dim WordCount As Long = 0

                                            ' if cell is not empty then
                                            If TextValue <> Nothing Then
                                                WordCount = Len(TextValue) - Len(Replace(TextValue, " ", "")) + 1
                                            End If
                                            Count = Count + WordCount
                                        Next
                                    Next

                                    EndPrb()
                                    ' After the workbook loop, the active sheet is the last
                                    ' visible worksheet, so A1 is selected there.
                                    Globals.ThisAddIn.Application.Range("A1:A1").Select()

                                    EndProgressBar()
                                    MessageBox.Show("There are total " & Format(Count, "#,##0") & " words in the current workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                Catch ex As Exception
                                End Try

                            Else
                                ' A YesNo box returns only Yes or No, so this branch runs whenever
                                ' the user declines. It turns the settings back on and leaves
                                ' without counting.
                                If ans = DialogResult.No Then
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If
                            End If

                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            EndProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
        ' These lines run on every path that does not exit early, including errors caught above,
        ' so the bar is ended and both settings are turned back on.
        EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    ''' <summary>
    ''' The handler keeps running after Close, so the two settings are still turned back on.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Try
            Me.Close()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The help file is chosen by the state flags: the BI flag takes precedence over TS, and the
    ''' default file is used when neither is set. The topic is the same in all three cases.
    ''' </summary>
    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "CountWords.html")
        Else
            If eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "CountWords.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "CountWords.html")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Both whole-sheet options hide both address groups, because they use no typed address.
    ''' </summary>
    Private Sub Rb_ActiveSheet_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_ActiveSheet.CheckedChanged
        If Rb_ActiveSheet.Checked = True Then
            Grp_SelectedCell.Visible = False
            Grp_SelectedRange.Visible = False
        End If
    End Sub

    Private Sub Rb_ActiveWorkbook_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_ActiveWorkbook.CheckedChanged
        If Rb_ActiveWorkbook.Checked = True Then
            Grp_SelectedCell.Visible = False
            Grp_SelectedRange.Visible = False
        End If
    End Sub

    Private Sub Rb_SelectedRange_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
        Try
            If Rb_SelectedRange.Checked = True Then
                Grp_SelectedCell.Visible = False
                Grp_SelectedRange.Visible = True
                Try
                    ' This refills the boxes from the current selection each time the option is
                    ' chosen, replacing typed text. For a single cell, From and To both get that
                    ' cell.
                    Dim Address As String = Globals.ThisAddIn.Application.Selection.Address
                    ' $A$1:$C$4 becomes A1:C4 before it is split.
                    Address = Address.Replace("$", "")
                    Txt_RangeFrom.Text = Address.Split(":")(0)
                    Txt_RangeTo.Text = Address.Split(":")(Address.Split(":").Length - 1)
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the range option, choosing this does not refill the cell box from the selection. Only
    ''' the visibility of the groups changes.
    ''' </summary>
    Private Sub Rb_SelectedCell_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedCell.CheckedChanged
        Try
            If Rb_SelectedCell.Checked = True Then
                Grp_SelectedCell.Visible = True
                Grp_SelectedRange.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes of the tip form once its modal dialog closes.
        Using Frm As New Frm_TipOftheDay
            Frm.ShowDialog()
        End Using

    End Sub
End Class
