' Lets the user run REMOVESpace over text cells in an Excel sheet, either in the columns under
' chosen header names or in the current selection. The load handler fills the field checklist and
' prefills the range boxes from Excel's selection. Btn_OK_Click checks the input, saves an undo
' copy of the workbook, then for each checked field selects a block of cells and calls
' RemoveAllSpaces. The Excel selection is the only thing passed between them, so each target must
' be selected before RemoveAllSpaces runs. The radio-button handlers only show, hide, enable or
' disable the option groups.
Option Compare Text

Imports Microsoft.Office.Interop

Public Class Frm_RemoveAllSpaces

    Private Sub Frm_RemoveAllSpaces_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' QuickTip gets the same text whichever state flag is set.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Remove All Spaces"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Remove All Spaces"
        Else
            QuickTip = "Remove All Spaces"
        End If

        Try
            Stylize(Me)
            ' The check uses gCFAllFields, but the checklist is filled from gCFOrderFields. When
            ' no fields exist, the form is disposed and the rest of the load is skipped.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dispose()
                System.Windows.Forms.Application.DoEvents() 'danger code . very carefull in applying this code
                Exit Sub
            End If
            Chk_SelectFlds.Items.Clear()
            For i = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields(i))
            Next

        Catch ex As Exception

        End Try

        Try
            ' The address "$A$1:$C$10" becomes "A1:C10", giving A1 and C10. A single cell such as
            ' "$B$2" has no colon, so index 1 throws: the start box already holds B2, and the end
            ' box is left unchanged.
            Dim ss As String = Globals.ThisAddIn.Application.Selection.Address
            ss = ss.Replace("$", "")
            Txt_StartingRange.Text = ss.Split(":")(0)
            Txt_EndingRange.Text = ss.Split(":")(1)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This handler and the one below mirror each other, so either event leaves the groups in the
    ''' same state. The display options apply only in fields mode, because range mode writes back in
    ''' place.
    ''' </summary>
    Private Sub Rb_SelectedFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedFields.CheckedChanged
        If Rb_SelectedFields.Checked = True Then
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_DisplaysIn.Enabled = True
        Else
            Grp_SelectFlds.Visible = False
            Grp_SelectedRange.Visible = True
            Grp_DisplaysIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_SelectedRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If Rb_SelectedRange.Checked = True Then
            Grp_SelectedRange.Visible = True
            Grp_SelectFlds.Visible = False
            Grp_DisplaysIn.Enabled = False
        Else
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_DisplaysIn.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Checking or unchecking the box applies SelectAll or UnSelectAll to every entry in the field
    ''' checklist.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and screen updating stay off until the end of this handler. Cancel also turns
        ' them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            If Rb_SelectedFields.Checked Then
                If Chk_SelectFlds.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' In range mode the two boxes are only checked for text. RemoveAllSpaces later works
            ' on whatever Excel selection is current, not on the typed addresses.
            If Rb_SelectedRange.Checked Then
                If Trim(Txt_StartingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If Trim(Txt_EndingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ' Both undo globals are cleared first, so values left from an earlier run cannot point
            ' at this workbook.
            UndoFileLocation = Nothing
            UndoFileName = Nothing
            Try
                Dim CurrentFileName() As String
                Dim UndoLocation As String = Nothing
                UndoLocation = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"

                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' The split is made at the last dot only. "Book1.v2.xlsx" gives "Book1.v2" and
                ' "xlsx", which become "Book1.v2_undo.xlsx". A name with no dot yields one
                ' element, so the index below throws before UndoFileLocation is set, and no copy
                ' is made.
                CurrentFileName = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                CurrentFileName(0) = CurrentFileName(0) & "_undo"
                ' Any undo copy left from an earlier run under the same name is removed before the
                ' new copy is written.
                System.IO.File.Delete(UndoLocation & "\" & CurrentFileName(0) & "." & CurrentFileName(1))


                UndoFileLocation = UndoLocation & "\" & CurrentFileName(0) & "." & CurrentFileName(1) & ""

                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)

            Catch ex As Exception

            End Try
            STartProgressBar()

            If Rb_SelectedFields.Checked Then
                ' totalrow is the used range's row count. It serves as the last row number in
                ' every range string below.
                Dim totalrow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim totalcol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim dr As Integer
                For L = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    ' This is read again on each pass because the new-column options make the used
                    ' range wider.
                    Dim totalcolSelected As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                    Dim KK As String = Nothing
                    Dim Alpha As String = Nothing
                    KK = Chk_SelectFlds.CheckedItems(L).ToString
                    ' The header is matched against the whole cell in row 1, ignoring case. The
                    ' resulting address is used as a column reference in the range strings below.
                    ' A header that is absent is reported and skipped.
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Dim FoundCell As Object = Globals.ThisAddIn.Application.Selection.Find(What:=KK & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole _
                     , SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False _
                     , SearchFormat:=False)
                    If FoundCell Is Nothing Then
                        MessageBox.Show("Field " & KK & " was not found in the header row", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Continue For
                    End If
                    ' Selecting the match makes it the active cell. The column test below and the
                    ' After argument of the next Find both depend on it.
                    FoundCell.Select()
                    Alpha = Globals.ThisAddIn.Application.Selection.Address
                    Alpha = REMOVEALPHA(Alpha)

                    If Rb_ExistingColumn.Checked = True Then
                        ' For Alpha "C" and totalrow 50, the cells C2:C50 are cleaned in place,
                        ' leaving the header alone.
                        Globals.ThisAddIn.Application.Range("" & Alpha & "2:" & Alpha & "" & totalrow & "").Select()
                    ElseIf Rb_NewColumn.Checked = True Then
                        If Rb_NextToSelectedColumn.Checked = True Then
                            ' Option Compare Text makes this comparison case-insensitive, like the
                            ' Find above. If a header occurs twice, only the match found above sets
                            ' dr.
                            For I As Integer = 1 To totalcolSelected
                                Dim StName As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, I).Value
                                If StName = KK And I = Globals.ThisAddIn.Application.ActiveCell.Column Then
                                    dr = I + 1
                                End If
                            Next
                            ' Inserting the copied column at Alpha shifts the existing column one
                            ' place right. Column dr then holds an identical header and data
                            ' again.
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Alpha & ":" & Alpha & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim PreValue As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, dr).Value
                            ' The shifted column's header gets "_Dup" added, and that column is
                            ' the one cleaned. The other copy keeps its original values.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, dr).Value = "" & PreValue & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            ' If no "_Dup" header is found, Find returns Nothing and .Select
                            ' throws. The outer Catch then ends the loop for all remaining fields.
                            Globals.ThisAddIn.Application.Selection.Find(What:=PreValue & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole _
                            , SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False _
                            , SearchFormat:=False).Select()
                            Dim ExAlpha As Object
                            ExAlpha = Globals.ThisAddIn.Application.Selection.Address
                            ExAlpha = REMOVEALPHA(ExAlpha)
                            Globals.ThisAddIn.Application.Range("" & ExAlpha & "2:" & ExAlpha & "" & totalrow & "").Select()
                        ElseIf Rb_LastAsColumn.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Alpha & ":" & Alpha & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' The copy is pasted into the first column past the used range's
                            ' column count. It then gets the "_Dup" header and is cleaned there.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, totalcolSelected + 1).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim PreValue As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, totalcolSelected + 1).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, totalcolSelected + 1).Value = "" & PreValue & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            Globals.ThisAddIn.Application.Selection.Find(What:=PreValue & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole _
                             , SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False _
                             , SearchFormat:=False).Select()
                            Dim ExAlpha As Object
                            ExAlpha = Globals.ThisAddIn.Application.Selection.Address
                            ExAlpha = REMOVEALPHA(ExAlpha)
                            Globals.ThisAddIn.Application.Range("" & ExAlpha & "2:" & ExAlpha & "" & totalrow & "").Select()
                        End If
                    End If
                    ' The cells cleaned are whatever is selected at this point. If no placement
                    ' option matched, that is the single header cell selected above.
                    RemoveAllSpaces()
                Next
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf Rb_SelectedRange.Checked Then
                RemoveAllSpaces()
            End If
        Catch ex As Exception

        End Try

        ' This runs after both modes, and also after an error caught above.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()

        Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Cells are addressed through Selection.Cells(i, J), so positions are relative to the
    ''' selection's top-left cell. Any error stops the scan, but cells already written keep their
    ''' new values.
    ''' </summary>
    Private Sub RemoveAllSpaces()
        Try
            Dim totalRow As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim totalcol As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            Dim SC As Long = Globals.ThisAddIn.Application.ActiveCell.Column
            ' A whole-column selection reports 1048576 rows, the sheet's row limit. It is clipped
            ' to the used range's last row so the loop does not walk empty rows.
            If totalRow = 1048576 Then
                ' A whole-column selection starts in row 1, so the last used row number is also
                ' the number of rows to visit. For a used range covering rows 3 to 40, this gives
                ' 3 + 38 - 1 = 40.
                totalRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            ' After a Range.Select, the active cell is the selection's first cell, so SR is the
            ' selection's top row.
            Dim SR As Integer = Globals.ThisAddIn.Application.ActiveCell.Row
            For i As Integer = 1 To totalRow
                For J As Integer = 1 To totalcol

                    ' When a selection of more than one row starts in row 1, the first pass bumps
                    ' i to 2, so the header row is never changed. For example, totalRow 5 gives
                    ' rows 2, 3, 4 and 5. From then on i is not 1, so the rest runs through the
                    ' Else branch. A selection of row 1 alone is cleaned as it is.
                    If i = 1 And SR = 1 And totalRow > 1 Then
                        i = i + 1
                        Dim OC = Globals.ThisAddIn.Application.Selection.Cells(i, J)
                        ' Each cell has its own Try, so a cell that fails to convert is left
                        ' unchanged and the remaining cells are still processed. Only text
                        ' that holds a space is written; formulas and other values are kept.
                        Try
                            If Not OC.HasFormula AndAlso TypeOf OC.Value Is String AndAlso OC.Value.Contains(" ") Then
                                ' The cell's value is read again and passed through REMOVESpace,
                                ' and the result is written back to the same relative position.
                                Globals.ThisAddIn.Application.Selection.Cells(i, J).value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(i, J).value)
                            End If
                        Catch ex As Exception

                        End Try

                        ' The reference to the cell object is dropped before the next cell is
                        ' fetched.
                        OC = Nothing
                    Else
                        ' This is the same test and write-back as above, for every cell that is
                        ' not skipped as a header.
                        Dim OC = Globals.ThisAddIn.Application.Selection.Cells(i, J)
                        Try
                            If Not OC.HasFormula AndAlso TypeOf OC.Value Is String AndAlso OC.Value.Contains(" ") Then
                                Globals.ThisAddIn.Application.Selection.Cells(i, J).value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(i, J).value)
                            End If
                        Catch ex As Exception

                        End Try

                        OC = Nothing
                    End If
                Next
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Cancel closes the form without making an undo copy or changing any cells.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' The help file is chosen by the same state flags as in the load handler. The topic anchor is
    ''' the same for all three files.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Remove.html#IDH_RemoveSAllSpaces")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Remove.html#IDH_RemoveSAllSpaces")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html#IDH_RemoveSAllSpaces")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its dialog closes.
        Using FrmTip As New Frm_TipOftheDay
            FrmTip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The placement options in Grp_AddIn only matter when a new column is created. They are
    ''' disabled for in-place cleaning.
    ''' </summary>
    Private Sub Rb_ExistingColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        If Rb_ExistingColumn.Checked = True Then
            Grp_AddIn.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Choosing a new column enables the next-to-column and last-column placement choices read in
    ''' Btn_OK_Click.
    ''' </summary>
    Private Sub Rb_NewColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NewColumn.CheckedChanged
        If Rb_NewColumn.Checked = True Then
            Grp_AddIn.Enabled = True
        End If
    End Sub

End Class
