' Lets the user pick two numeric or money fields of the active Excel sheet and adds a new column
' holding, on each data row, the sum of those two fields as fixed values. The Load handler fills
' both drop-downs from the same field list. The OK handler writes a new header after the used
' range, finds the two chosen columns by their row-1 headers, fills a relative R1C1 formula down
' and then replaces it with its values before saving the workbook. Cancel closes the form with no
' change.
Option Compare Text
Imports System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel

Public Class Frm_StratifySumOfTwoFlds

    Private Sub Frm_StratifySumOfTwoFlds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim nField As Integer

        cboFieldToStratify.Items.Clear()
        cboFieldToTotal.Items.Clear()

        Try ' add the numeric fields
            ' A field can be in both gCFNum and gCFMoney, so it is added only once.
            For nField = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields(nField).ToString) Then
                    cboFieldToStratify.Items.Add(gCFOrderFields(nField))
                    cboFieldToTotal.Items.Add(gCFOrderFields(nField))
                ElseIf gCFMoney.Contains(gCFOrderFields(nField).ToString) Then
                    cboFieldToStratify.Items.Add(gCFOrderFields(nField))
                    cboFieldToTotal.Items.Add(gCFOrderFields(nField))
                End If
            Next
        Catch ex As Exception

        End Try

        ' Both lists get the same items in the order of gCFOrderFields, so index 0 exists in
        ' cboFieldToTotal whenever it exists in cboFieldToStratify; with no numeric fields nothing
        ' is selected and OK stops at its first check.
        If cboFieldToStratify.Items.Count > 0 Then
            cboFieldToStratify.SelectedIndex = 0
            cboFieldToTotal.SelectedIndex = 0
        End If


    End Sub
    Private Sub buttonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOk.Click
        Dim LastRow As Long
        Dim strStratifyFld As String
        Dim CalFld As String
        Dim CalFldCol As String
        Dim strStratifyToTotFld As String

        ' Both checks run before any sheet change, so a missing choice leaves the workbook
        ' untouched.
        If cboFieldToStratify.SelectedItem = Nothing Then
            MessageBox.Show("Please select Field to Stratify", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If cboFieldToTotal.SelectedIndex < 0 Then
            MessageBox.Show("Please select Field to Total", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        STartProgressBar()

        ' Alerts and screen updating stay off while the sheet is edited; the Catch block turns
        ' them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try
            Dim LRow As Long
            Dim First As Integer
            First = 0
            ' LRow holds the number of used columns, not a row. With data in A:E it is 5 and First
            ' becomes 6, so the new header lands in column F when the used range starts at column
            ' A.
            LRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' LastRow counts used rows including the header row, and later bounds the AutoFill.
            LastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            First = LRow + 1
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, First).Value = CheckListOfFieldName("SumOfTwoFlds")
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, First).Font.Bold = True

            strStratifyFld = Nothing
            CalFld = Nothing
            CalFldCol = Nothing
            Try
                'check the last filled column and last string specified is FldName
                strStratifyFld = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, First).Value
                Globals.ThisAddIn.Application.Rows("1:1").Select()

                With Globals.ThisAddIn.Application.Selection
                    .Find(What:=strStratifyFld, _
                    After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, _
                    LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, _
                    SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, _
                    SearchFormat:=False).Select()
                End With
                ' find the column index
                CalFld = Globals.ThisAddIn.Application.Selection.Address
                CalFld = CalFld.Replace("$", "")
                CalFldCol = REMOVEALPHA(CalFld)
            Catch ex As Exception

            End Try

            Dim iFrstSelField As Integer
            Dim iSecSelField As Integer

            iFrstSelField = 0
            Try
                ' The scan runs right to left and keeps overwriting, so when a header appears
                ' twice the leftmost match wins. The offset is taken from the new column and is
                ' negative, for example a field in column B with First 6 gives -4. If no header
                ' matches, the offset stays 0.
                For r = LRow To 1 Step -1
                    strStratifyToTotFld = cboFieldToStratify.SelectedItem.ToString()
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, r).Value = strStratifyToTotFld Then
                        iFrstSelField = r - First
                    End If
                Next
            Catch ex As Exception

            End Try

            iSecSelField = 0
            Try
                ' The same scan for the total field; choosing one field in both lists makes the
                ' formula add that column to itself.
                For R2 = LRow To 1 Step -1
                    strStratifyToTotFld = cboFieldToTotal.SelectedItem.ToString()
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, R2).Value = strStratifyToTotFld Then
                        iSecSelField = R2 - First
                    End If
                Next
            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.ActiveSheet.Range(CalFldCol & "2").Select()
            ' Relative R1C1 references let AutoFill copy this formula down unchanged. Offsets -4
            ' and -2 give "=RC[-4]+RC[-2]".
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=RC[" & iFrstSelField & "]+RC[" & iSecSelField & "]"
            Globals.ThisAddIn.Application.ActiveSheet.Range(CalFldCol & "2").Select()
            ' The fill covers rows 2 to LastRow, so each used data row gets a sum.
            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(CalFldCol & "2:" & CalFldCol & LastRow))
            Globals.ThisAddIn.Application.Columns(CalFldCol & ":" & CalFldCol).Select()
            ' Pasting the column's values over itself turns the sums into fixed numbers. The
            ' header in row 1 is kept as text.
            Globals.ThisAddIn.Application.Selection.Copy()
            Globals.ThisAddIn.Application.Range(CalFldCol & "1").Select()
            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, _
                    Operation:=Excel.Constants.xlNone, SkipBlanks:=False, _
                    Transpose:=False)
            ' Clearing CutCopyMode ends the copy marquee after the paste.
            Globals.ThisAddIn.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.Range("A1").Select()
            ' The new header is kept in StratifySumOfTwoFlds after the sheet is filled and before
            ' the save.
            StratifySumOfTwoFlds = strStratifyFld

            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            EndProgressBar()
            Me.Close()
        Catch ex As Exception
            ' On any error the progress bar is closed, alerts and screen updating come back on,
            ' and the message is shown while the form stays open.
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' Closes the form without touching the sheet.
        Me.Close()
    End Sub

End Class
