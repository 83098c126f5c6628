' Copies formulas from chosen columns or a typed range to a paste-to cell so the copies keep their
' exact text, with references not shifted as a normal formula paste would shift them. The load
' handler fills the field list, prefills the range boxes from the current selection, and fills the
' paste-to box with the row 1 cell just past the last field. The OK handler masks every "=" as
' "[]" so the formulas become plain text, pastes that text as values, then turns "[]" back into
' "=" in both the pasted block and the source. If an error occurs after masking, it restores the
' source.
Option Compare Text
Imports Microsoft.Office.Interop.Excel

Public Class Frm_ExactFormula
    ''' <summary>
    ''' Column number for the default paste-to cell, set on load to the field count plus one so it
    ''' lands just right of the last field column.
    ''' </summary>
    Dim PasteToCell As Integer = 0

    Private Sub Frm_ExactFormula_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both branches set the same quick tip text.
        If GlobalVariable1.eCAAT_TS_SelectState = True Then
            GlobalVariable1.QuickTip = "Copy Exact Formula"
        Else
            GlobalVariable1.QuickTip = "Copy Exact Formula"
        End If

        Try
            Stylize(Me)

            ' With no fields the form is disposed and the handler leaves before any Excel
            ' selection is read or changed.
            If GlobalVariable1.gCFAllFields.Count = 0 Then 'Check whether fields are available
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If

            Chk_SelectFlds.Items.Clear()
            ' Items come from gCFOrderFields, while the emptiness check above uses gCFAllFields.
            For inti As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(GlobalVariable1.gCFOrderFields(inti))
            Next
        Catch ex As Exception

        End Try

        'To obtain the selected range & place it in Starting & End range
        Try
            Dim StrTemp As String
            ' A multi-cell selection gives an address like $B$2:$D$9, which becomes B2 and D9. A
            ' single cell has no colon, so index 1 throws, the empty Catch swallows it, and only
            ' the starting box is filled.
            StrTemp = Globals.ThisAddIn.Application.Selection.Address
            StrTemp = StrTemp.Replace("$", "")
            Txt_StartingRange.Text = StrTemp.Split(CChar(":"))(0) 'first cell
            Txt_EndingRange.Text = StrTemp.Split(CChar(":"))(1) 'Last cell
        Catch ex As Exception

        End Try

        PasteToCell = GlobalVariable1.gCFAllFields.Count : PasteToCell += 1

        'To get paste to cell
        Dim strTemp2 As String
        ' This moves Excel's real selection to read the address; for example, 5 fields give column
        ' 6, whose address $F$1 becomes F1.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PasteToCell).Select()
        strTemp2 = Globals.ThisAddIn.Application.Selection.Address
        strTemp2 = strTemp2.Replace("$", "")
        Txt_PasteTo.Text = strTemp2

    End Sub

    ''' <summary>
    ''' Each radio handler shows the group for its own option and hides the other, and both fire on
    ''' a switch, so exactly one group stays visible.
    ''' </summary>
    Private Sub Rb_SelectedFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedFields.CheckedChanged
        If Rb_SelectedFields.Checked = True Then
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
        Else
            Grp_SelectFlds.Visible = False
            Grp_SelectedRange.Visible = True
        End If
    End Sub

    Private Sub Rb_SelectedRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If Rb_SelectedRange.Checked = True Then
            Grp_SelectedRange.Visible = True
            Grp_SelectFlds.Visible = False
        Else
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Checking or clearing this box applies the same state to the whole field list through the
    ''' SelectAll and UnSelectAll helpers.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and screen updating stay off for the whole edit; the Finally block and the lines
        ' after it turn both back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim strRestore As String = Nothing

        Try
            If Rb_SelectedFields.Checked = True Then 'Check whether the fields are selected
                If Chk_SelectFlds.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Exiting inside the Try still runs the Finally block, which turns alerts and
                    ' screen updating back on.
                    Exit Sub
                End If
            End If

            If Rb_SelectedRange.Checked = True Then
                ' Validation failures exit before the progress bar starts and skip Me.Close, so
                ' the form stays open for correction.
                If Trim(Txt_StartingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If Trim(Txt_EndingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            If Txt_PasteTo.Text = "" Then
                MessageBox.Show("Please enter paste to (single cell)", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            STartProgressBar()
            Dim strQuery As String
            Dim intI As Integer
            Dim strFld, strCol As String

            'To execute the command for selected lines
            If Rb_SelectedFields.Checked = True Then 'if user selects the fields
                strQuery = Nothing
                'Get the lettername s value
                For intI = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    strFld = Nothing : strCol = Nothing
                    strFld = Chk_SelectFlds.CheckedItems(intI).ToString
                    'To get exact column of the selected field 
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    ' Find searches only row 1 for a cell whose whole formula text equals the
                    ' field name, ignoring case. If no header matches, Find returns Nothing and
                    ' Select throws; the Catch then has nothing to restore because no replace has
                    ' run yet.
                    Globals.ThisAddIn.Application.Selection.Find(What:="" & strFld & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, _
                    LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, _
                    MatchCase:=False, SearchFormat:=False).Select()
                    strCol = Globals.ThisAddIn.Application.Selection.Address
                    strCol = REMOVEALPHA(strCol)
                    ' The converted address is used as both ends of a range piece, so each field
                    ' adds "piece:piece," and the trailing comma is trimmed below, giving one
                    ' multi-area reference.
                    strQuery = strQuery & strCol & ":" & strCol & ","
                Next
                strQuery = strQuery.TrimEnd(CChar(","))

                Globals.ThisAddIn.Application.Range("" & strQuery & "").Select()
                ' With partial matching every "=" is masked, not only the leading one, so
                ' =IF(A1=B1,1,0) becomes the text []IF(A1[]B1,1,0); every masked sign is turned
                ' back later.
                Globals.ThisAddIn.Application.Selection.Replace(What:="=", Replacement:="[]", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, _
                MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                ' This is set only after masking, so the Catch restores the source exactly when
                ' masking has run.
                strRestore = strQuery

                'Step-1 copy and paste values to paste to (single cell)
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Range("" & Trim(Txt_PasteTo.Text) & "").Select()
                ' Pasting values of the masked text copies the formula strings unchanged. After
                ' the paste, the selection is the pasted block, which Step-2 turns back into live
                ' formulas.
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.CutCopyMode = False


                'Step-2
                Globals.ThisAddIn.Application.Selection.Replace(What:="[]", Replacement:="=", LookAt:=XlLookAt.xlPart, _
                SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

                'Step-3
                Globals.ThisAddIn.Application.Range("" & strQuery & "").Select()
                ' Step-3 turns the source cells back into live formulas.
                Globals.ThisAddIn.Application.Selection.Replace(What:="[]", Replacement:="=", LookAt:=XlLookAt.xlPart, _
                SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf Rb_SelectedRange.Checked = True Then
                'To execute the command for selected range of lines 
                Globals.ThisAddIn.Application.Range("" & Trim(Txt_StartingRange.Text) & ":" & Trim(Txt_EndingRange.Text) & "").Select()
                ' This applies the same masking, paste and unmasking as the field branch to the
                ' typed start:end range.
                Globals.ThisAddIn.Application.Selection.Replace(What:="=", Replacement:="[]", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, _
                MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                ' Like the field branch, this is recorded only after masking.
                strRestore = Trim(Txt_StartingRange.Text) & ":" & Trim(Txt_EndingRange.Text)

                'Step-1 copy and paste values to paste to (single cell)
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Range("" & Trim(Txt_PasteTo.Text) & "").Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.CutCopyMode = False

                'Step-2
                Globals.ThisAddIn.Application.Selection.Replace(What:="[]", Replacement:="=", LookAt:=XlLookAt.xlPart, _
                SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

                'Step-3
                Globals.ThisAddIn.Application.Range("" & Trim(Txt_StartingRange.Text) & ":" & Trim(Txt_EndingRange.Text) & "").Select()
                Globals.ThisAddIn.Application.Selection.Replace(What:="[]", Replacement:="=", LookAt:=XlLookAt.xlPart, _
                SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                Globals.ThisAddIn.Application.Range("A1").Select()

            End If
        Catch ex As Exception
            ' strRestore is Nothing when the failure came before masking, so the source needs no
            ' repair.
            If strRestore IsNot Nothing Then
                Globals.ThisAddIn.Application.Range("" & strRestore & "").Replace(What:="[]", Replacement:="=", LookAt:=XlLookAt.xlPart, _
                SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
            End If
            GlobalVariable1.EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
        ' This is reached on success and after a caught error, so the form closes either way.
        ' After an error, the progress bar is ended a second time here.
        Me.Close()
        GlobalVariable1.EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If GlobalVariable1.eCAAT_TS_SelectState = True Then
            ' eCAAT_TS_SelectState picks which help file to open; both files are opened at the
            ' same topic.
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "ConvertCells.html#IDH_CopyExactFormula")
        Else
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "ConvertCells.html#IDH_CopyExactFormula")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using frmTipOftheDay As New Frm_TipOftheDay
            frmTipOftheDay.ShowDialog()
        End Using
    End Sub


End Class
