' Lets the user filter the active Excel sheet so that chosen columns show only blank, zero, dash
' or typed-in values. A radio button picks a field type, and its handler fills the checklist with
' those fields from the global field collections, kept in gCFOrderFields order. On OK, the ticked
' criteria become one string array that is applied to each ticked column's AutoFilter over the
' sheet's used range. Excel alerts and screen updating are switched off at the start of OK and
' switched back on by every path that closes the form or rejects the input.
Imports Excel = Microsoft.Office.Interop.Excel

Public Class Frm_ApplyFilterInMultipleFlds
    Private Sub Frm_ApplyFilterInMultipleFlds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Stylize(Me)
            ' With no fields at all, the form disposes itself before any list is filled.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
            ' Setting this raises Rb_DateFields_CheckedChanged, which fills the checklist, so the
            ' form opens showing the date fields.
            Rb_DateFields.Checked = True
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Rb_DateFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_DateFields.CheckedChanged
        ' CheckedChanged also fires on the button being unchecked, so the list is rebuilt only for
        ' the newly checked button. The same rule holds for the other two radio handlers.
        If Rb_DateFields.Checked = True Then
            Chk_SelectFlds.Items.Clear()
            For ivariable = 0 To gCFOrderFields.Count - 1
                ' Only names present in gCFDate are kept, and they keep their gCFOrderFields
                ' order.
                If gCFDate.Contains(gCFOrderFields.Item(ivariable).ToString) = True Then
                    Chk_SelectFlds.Items.Add(gCFOrderFields.Item(ivariable))
                End If
            Next
        End If
    End Sub
    Private Sub Rb_CharacterFlds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_CharacterFlds.CheckedChanged
        If Rb_CharacterFlds.Checked = True Then
            Chk_SelectFlds.Items.Clear()
            For ivariable = 0 To gCFOrderFields.Count - 1
                If gCFStr.Contains(gCFOrderFields.Item(ivariable).ToString) = True Then
                    Chk_SelectFlds.Items.Add(gCFOrderFields.Item(ivariable))
                End If
            Next
        End If
    End Sub
    Private Sub Rb_NumericFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NumericFields.CheckedChanged
        If Rb_NumericFields.Checked = True Then
            Chk_SelectFlds.Items.Clear()
            For ivariable = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields.Item(ivariable).ToString) = True Then
                    Chk_SelectFlds.Items.Add(gCFOrderFields.Item(ivariable))
                End If
            Next
        End If
    End Sub
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
        Else
            If Chk_SelectAll.Checked = False Then
                UnSelectAll(Chk_SelectFlds)
            End If
        End If
    End Sub
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Rejecting an empty selection must restore alerts and screen updating here, because the
        ' form stays open.
        If Chk_SelectFlds.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Else
            STartProgressBar()
            Try
                Dim myarr As New ArrayList
                Dim myRange As String = ""
                ' The used range is captured before any filter is applied, so header lookup and
                ' field numbering both use this fixed address.
                myRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
                Dim FieldNo As String = ""
                Dim iCnt As Integer = 0
                Dim mCnt As Integer = 0
                If Chk_Blank.Checked Then
                    mCnt = mCnt + 1
                    ' An AutoFilter criterion of "=" selects blank cells.
                    myarr.Add("=")
                End If
                If Chk_Zero.Checked Then
                    mCnt = mCnt + 1
                    myarr.Add("0")
                End If
                If Chk_Split.Checked Then
                    mCnt = mCnt + 1
                    myarr.Add("-")
                End If
                If Chk_Other.Checked Then
                    ' Each non-empty line of the text box becomes its own criterion, and these are
                    ' read only while Chk_Other is ticked.
                    For Each itm As String In Lst_EnteredText.Lines
                        If itm <> "" Then
                            mCnt = mCnt + 1
                            myarr.Add(itm)
                        End If
                    Next
                End If
                ' VB array bounds are upper indexes, so the count drops by one. For example, Blank
                ' and Zero give mCnt 2, then 1, and criteria1(0 To 1). With nothing ticked, mCnt
                ' becomes -1 and the array is empty.
                mCnt = mCnt - 1
                Dim criteria1(mCnt) As String
                Try
                    For ivariable = 0 To myarr.Count - 1
                        criteria1(ivariable) = myarr(ivariable).ToString
                    Next
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    ' Calling AutoFilter with no arguments toggles the filter arrows on the region
                    ' around A1.
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    For Each fld As Object In Chk_SelectFlds.CheckedItems
                        ' AutoFilter field numbers are 1-based within myRange, so each ticked field
                        ' is located by its header in the range's first row.
                        Dim hdr As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(myRange).Rows(1).Find(What:=fld.ToString, LookIn:=Excel.XlFindLookIn.xlValues, LookAt:=Excel.XlLookAt.xlWhole)
                        ' A column whose header is not found in the first row is skipped without a
                        ' message.
                        If hdr IsNot Nothing Then
                            ' FieldNo is the header's column counted from the range's first
                            ' column. For example, a header in column D (4) within a range
                            ' starting at column B (2) gives 4 - 2 + 1 = 3.
                            FieldNo = hdr.Column - Globals.ThisAddIn.Application.ActiveSheet.Range(myRange).Column + 1
                            ' xlFilterValues keeps rows matching any value in criteria1. Each
                            ' ticked column gets the same array, and filters on separate columns
                            ' narrow the rows together.
                            Globals.ThisAddIn.Application.ActiveSheet.Range(myRange).AutoFilter(Field:=FieldNo, Criteria1:=criteria1, Operator:=Excel.XlAutoFilterOperator.xlFilterValues)
                        End If
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    Next
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Exceptions above are reported to the user, and this point is still reached when filtering fails.
            EndProgressBar()
            Me.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Cancel must also restore the application settings, since OK is the only other place they
        ' are reset.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Inconsistent_Formula(s).html")
    End Sub
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub
    Private Sub Chk_Other_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Other.CheckedChanged
        ' The text box is shown only while Other is ticked, matching when its lines are read on
        ' OK.
        If Chk_Other.Checked = True Then
            Lst_EnteredText.Visible = True
        Else
            Lst_EnteredText.Visible = False
        End If
    End Sub
End Class
