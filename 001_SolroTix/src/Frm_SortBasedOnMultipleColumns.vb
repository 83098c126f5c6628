' Sorts the active sheet by several header columns the user picks from a checklist. Load fills the
' checklist from gCFOrderFields. OK finds each checked header in row 1, adds it as a sort key and
' reapplies the sort to the data below the header row. Excel alerts and screen updating are turned
' off during the sort and turned back on after success, after an error, or on Cancel. The Help and
' Quick Tip buttons open a help topic and a tip dialog.
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.Drawing.Imaging
Imports System.Data.OleDb



Public Class Frm_SortBasedOnMultipleColumns

    Private Sub Frm_SortBasedOnMultipleColumns_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Both branches set the same text, so eCAAT_TS_SelectState does not change QuickTip here.
        If eCAAT_TS_SelectState = True Then
            QuickTip = "By Multiple Columns"
        Else
            QuickTip = "By Multiple Columns"
        End If

        Try

            Stylize(Me)
            ' The check is on gCFAllFields, but the list is filled from gCFOrderFields. When
            ' gCFAllFields is empty, the message appears and the checklist stays empty, though the
            ' form still opens.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Chlb_SelectFields.Items.Clear()

            ' Store fields in List Item
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Chlb_SelectFields.Items.Add(gCFOrderFields(i)).ToString()
            Next


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' SelectAll and UnSelectAll act on every item in the checklist, following the state of this
    ''' box.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chlb_SelectFields)
        Else
            UnSelectAll(Chlb_SelectFields)
        End If


    End Sub


    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click

        ' With nothing checked, no Excel setting is changed and no sort runs.
        If Chlb_SelectFields.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else


            '''''''''''''''''''''''''''''''''''''
            ' Functionality       :  To sort multiple columns across selected fields
            ''''''''''''''''''''''''''''''''''''''''
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            ' The progress bar starts outside the Try, so both the Catch path and the normal path
            ' end it themselves.
            STartProgressBar()
            Try

                Dim strWorkSheetName As String = Nothing
                strWorkSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                ' For a used range such as $A$1:$F$20, the split gives "$A$1" and "$F$20", and
                ' words(1) becomes "F20", so the sort range is A2:F20.
                Dim stringAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

                Dim words() As String = stringAddress.Split(":")
                words(1) = words(1).Replace("$", "")

                ' Each checked column adds its key in checked order, and every pass sorts by
                ' all keys added so far, so the first checked column stays the primary key.
                For k = 0 To Chlb_SelectFields.CheckedItems.Count - 1

                    Dim lookValue As String = ""
                    Dim strCurrentFieldValue As String = ""
                    lookValue = Chlb_SelectFields.CheckedItems(k).ToString()


                    ' Selecting row 1 limits Find to the header row, and A1 becomes the active
                    ' cell that Find searches after.
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    '*************************************************
                    ' Below code picks the first occurance of the header column
                    ' in the first row of the spreadsheet.

                    Globals.ThisAddIn.Application.Selection.Find(What:=lookValue, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt _
                    :=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, _
                    SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    ' If no header matches, Find returns Nothing and the chained Select throws,
                    ' which sends control to the Catch.
                    strCurrentFieldValue = Globals.ThisAddIn.Application.Selection.Address

                    ' With the dollar signs removed, "$C$1" becomes "C1". That header cell is the
                    ' key whose column is sorted.
                    strCurrentFieldValue = strCurrentFieldValue.Replace("$", "")

                    Globals.ThisAddIn.Application.Range(strCurrentFieldValue).Select()

                    ' The keys are cleared only before the first column, so each later pass
                    ' keeps the keys of the earlier columns.
                    If k = 0 Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strWorkSheetName).Sort.SortFields.Clear()
                    End If


                    ' If neither radio button is checked, no key is added for this column, but the
                    ' sort below is still applied with the existing keys.
                    If Rb_Ascending.Checked = True Then

                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strWorkSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Range(strCurrentFieldValue), SortOn:=Excel.XlSortOn.xlSortOnValues, Order _
                    :=Excel.XlSortOrder.xlAscending, DataOption:=Excel.XlSortDataOption.xlSortNormal)

                    ElseIf Rb_Descending.Checked = True Then

                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strWorkSheetName).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.Range(strCurrentFieldValue), SortOn:=Excel.XlSortOn.xlSortOnValues, Order _
                  :=Excel.XlSortOrder.xlDescending, DataOption:=Excel.XlSortDataOption.xlSortNormal)

                    End If

                    With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(strWorkSheetName).Sort
                        ' The range starts at row 2, so the header row is left in place. This is
                        ' why Header is set to xlNo.
                        .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" + words(1)))
                        .Header = Excel.XlYesNoGuess.xlNo
                        .MatchCase = False
                        .Orientation = Excel.Constants.xlBoth
                        .SortMethod = Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With

                    ' Putting A1 back as the active cell gives the next column's Find the same
                    ' starting point.
                    Globals.ThisAddIn.Application.Range("A1").Select()

                Next

            Catch ex As Exception
                ' The error path restores the Excel settings and returns without closing the form,
                ' so the user can change the choices and try again.
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End Try

            ' The settings are restored after the form closes, and only when every checked column
            ' has been sorted.
            Me.Close()
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        End If


    End Sub


    ''' <summary>
    ''' Cancel restores both settings whether or not a sort has run.
    ''' </summary>
    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles buttonHelp.Click

        ' The topic name is the same either way. Only the help file changes with
        ' eCAAT_TS_SelectState.
        If eCAAT_TS_SelectState Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SortOnMultipleColumns.html")
        Else
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SortOnMultipleColumns.html")
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click

        ' Using disposes the tip dialog once ShowDialog returns.
        Using obj_TipoftheDay As New Frm_TipOftheDay
            obj_TipoftheDay.ShowDialog()
        End Using

    End Sub
End Class
