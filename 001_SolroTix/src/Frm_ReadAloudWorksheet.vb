' Lets the user have Excel speak cell contents aloud, either for a typed range on the active sheet
' or for the used area of each checked worksheet. Load fills the checklist with the active
' workbook's sheet names and, in range mode, copies the current selection's corners into the two
' text boxes. The OK handler validates the chosen mode, selects the cells and calls
' Selection.Speak, then restores ScreenUpdating and DisplayAlerts. The two radio-button handlers
' switch which group box is visible, so only one mode's inputs show at a time.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Public Class Frm_ReadAloudWorksheet
    ''' <summary>
    ''' RangeFrom and RangeTo are written only by the OK handler, from the text boxes, and keep
    ''' their last values between clicks.
    ''' </summary>
    Dim RangeFrom As String = Nothing
    Dim RangeTo As String = Nothing

    Private Sub Frm_ReadAloudWorksheet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If eCAAT_TS_SelectState = True Then
            QuickTip = "Read Aloud"
        Else
            QuickTip = "Read Aloud"
        End If
        Try
            ' The Worksheets collection is 1-based, hence 1 To Count; any failure here, such as
            ' having no active workbook, is swallowed and leaves the list empty.
            Dim c As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Count
            For i As Integer = 1 To c
                chkl_NumericCols.Items.Add(Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(i).Name)
            Next
        Catch ex As Exception

        End Try
        Try

            ' The boxes are prefilled only if range mode is already checked when the form loads.
            If Rb_SelectedRange.Checked = True Then
                Dim SelRange As String
                ' Address is absolute, e.g. "$A$1:$B$10"; removing "$" gives "A1:B10", which
                ' splits into "A1" and "B10". For a single selected cell there is no colon, so
                ' index (1) throws after the From box is already filled, and the To box keeps its
                ' old text.
                SelRange = CStr(Globals.ThisAddIn.Application.Selection.Address) ' "A1:B10"
                SelRange = SelRange.Replace("$", "")
                Txt_RangeFrom.Text = SelRange.Split(":")(0)
                Txt_RangeTo.Text = SelRange.Split(":")(1)
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(chkl_NumericCols)
        Else
            UnSelectAll(chkl_NumericCols)
        End If
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        Try
            Globals.ThisAddIn.Application.ActiveWorkbook.RefreshAll()

            If Rb_SelectedRange.Checked = True Then
                ' Either box being empty stops the run before anything is refreshed into speech.
                If Txt_RangeFrom.Text = "" Or Txt_RangeTo.Text = "" Then
                    MessageBox.Show("Please select/enter range to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            ElseIf Rb_Workbook.Checked = True Then
                If chkl_NumericCols.CheckedItems.Count = 0 Then
                    MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            GFName = "ReadAloud"

            Try

                If Rb_SelectedRange.Checked = True Then
                    RangeFrom = Txt_RangeFrom.Text
                    RangeTo = Txt_RangeTo.Text
                    ' Each address is resolved by Application.Range; text that is not a valid
                    ' reference throws and is reported by the Catch below. With From "C5" and To
                    ' "B10", column 3 > 2, so the pair is rejected.
                    Dim FromCell As Excel.Range = Globals.ThisAddIn.Application.Range(RangeFrom, Type.Missing)
                    Dim ToCell As Excel.Range = Globals.ThisAddIn.Application.Range(RangeTo, Type.Missing)
                    If FromCell.Row > ToCell.Row Or FromCell.Column > ToCell.Column Then
                        MessageBox.Show("To cell reference cannot be greater than From cell reference", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show("Please enter a valid cell reference", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
            ' From here on, each path out of the handler calls EndProgressBar, including the early
            ' exit for an empty sheet list.
            StartRedAloud()
            If Rb_Workbook.Checked = True Then 'Whole Workbook operations
                If chkl_NumericCols.CheckedItems.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("Select atleast one worksheet to read aloud.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Checked names are collected first, in list order; then each sheet is activated
                ' and its UsedRange selected, so Speak reads only the filled area of that sheet.
                Dim list As New ArrayList
                Dim SheetName As String
                Dim xlSheetRange As Excel.Range
                For i = 0 To chkl_NumericCols.Items.Count - 1
                    If chkl_NumericCols.GetItemChecked(i) = True Then
                        list.Add(chkl_NumericCols.Items(i).ToString())
                    End If
                Next
                SheetName = Nothing
                For i As Integer = 0 To list.Count - 1
                    SheetName = list(i).ToString
                    ' Sheets are looked up by name, so a sheet renamed or deleted since Load
                    ' throws and lands in the outer Catch.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(SheetName).Activate()
                    xlSheetRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

                    xlSheetRange.Select()
                    Globals.ThisAddIn.Application.Selection.Speak()
                    Me.Hide()
                Next
                Globals.ThisAddIn.Application.Range("A1:A1", Type.Missing).Select()
                ' The form is disposed after all sheets are read, so it cannot be shown again.
                Me.Dispose()

            ElseIf Rb_SelectedRange.Checked = True Then
                Try

                    ' Screen updating stays off while speaking and is set back to True at the end
                    ' of the handler, on both the normal and the exception path.
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        ' CountA counts the non-blank cells in the typed range. Zero
                        ' means there is nothing to speak.
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.Range((Txt_RangeFrom.Text & ":" & Txt_RangeTo.Text), Type.Missing)) = 0.0R Then
                            EndProgressBar()
                            MessageBox.Show("Please select the range to read aloud.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            RangeFrom = Txt_RangeFrom.Text
                            RangeTo = Txt_RangeTo.Text
                            ' The two corners are joined as e.g. "A1:B10" and that block is
                            ' selected before Speak.
                            Globals.ThisAddIn.Application.Range((RangeFrom & ":" & RangeTo), Type.Missing).Select()
                            Globals.ThisAddIn.Application.Selection.Speak()
                        End If
                    Catch ex As Exception
                        EndProgressBar()
                    End Try

                Catch ex As Exception

                End Try

            End If
            EndProgressBar()
        Catch ex As Exception
            EndProgressBar()

            ' After this Catch, execution continues to the restore steps below, so on failure they
            ' run twice.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True


        End Try
        EndProgressBar()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' GroupBox3 is shown only in range mode and GroupBox1 only otherwise; the workbook handler
    ''' below applies the same rule from the other button.
    ''' </summary>
    Private Sub Rb_SelectedRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If Rb_SelectedRange.Checked = True Then
            GroupBox3.Visible = True
            GroupBox1.Visible = False
        Else
            GroupBox3.Visible = False
            GroupBox1.Visible = True
        End If
    End Sub

    Private Sub Rb_Workbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Workbook.CheckedChanged
        If Rb_Workbook.Checked = True Then
            GroupBox3.Visible = False
            GroupBox1.Visible = True
        Else
            GroupBox3.Visible = True
            GroupBox1.Visible = False
        End If
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_TS_SelectState = True Then
            ' The same topic page is opened from one of two help files, chosen by the flag also
            ' checked on Load.
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ReadAloud.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ReadAloud.html")
        End If
        Try

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using Quick_Tip As New Frm_TipOftheDay
            Quick_Tip.ShowDialog()
        End Using
    End Sub
End Class
