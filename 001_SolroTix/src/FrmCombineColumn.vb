' Lets the user pick two or more columns, put them in order and choose a separator, then builds a
' concatenation expression in gReFirstFld that ends with "as [CombinedColumn]" and runs it. Load
' fills the available list from gCFAllFields in server mode or from the active sheet's header row
' otherwise, and fills the output-field checklist from gCFOrderFields. The Add, Remove, Up and
' Down handlers move names between AviField and SelField and reorder SelField, whose final order
' sets the order of the combined text. Ok builds the expression (SQL Convert terms joined by + in
' server mode, bracketed names joined by & otherwise) and stores the checked output fields in
' gRESelFld_ToDis. It then calls FrmResultsEarlyBinding and either shows the results in
' FrmNavigate or exports them to sheets, optionally copied into a new workbook. Option Compare
' Text makes every string comparison here case-insensitive, including the separator names and the
' item checks in Up and Down.
Option Compare Text

Imports Microsoft.Office.Interop

Public Class FrmCombineColumn
    ''' <summary>
    ''' Holds the new workbook name taken from ExcelSheetLoc_WBName in Ok, so that workbook can be
    ''' activated again after sheets are deleted from the source workbook.
    ''' </summary>
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Name of the workbook that was active when Ok began running the query; Ok uses it to return
    ''' to that workbook and delete sheets after the copy.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Sets QuickTip to "Combine" whichever product state flag is set, then fills the lists and
    ''' leaves the move buttons disabled until an item is clicked.
    ''' </summary>
    Private Sub FrmCombineColumn_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If GlobalVariable1.eCAAT_Pro_SelectState = True Then
            QuickTip = "Combine"
        Else
            If eCAAT_BI_SelectState = True Then
                QuickTip = "Combine"
            Else
                If eCAAT_TS_SelectState = True Then
                    QuickTip = "Combine"
                Else
                    If SCAAT_SelectState = True Then
                        QuickTip = "Combine"
                    Else
                        QuickTip = "Combine"
                    End If
                End If
            End If
        End If

        ' An exception here is discarded, so the available list can end up partly filled and some
        ' buttons left enabled.
        Try
            Stylize(Me)
            AviField.Items.Clear()
            If Svr_sCAAT_Active Then
                For Each item As Object In gCFAllFields
                    AviField.Items.Add(item)
                Next item
            ElseIf Svr_sCAAT_Active = False Then
                Dim i As Object
                ' The available fields are the row-1 values across the used column count of the
                ' active sheet; an empty header cell is skipped.
                For i = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).value IsNot Nothing Then
                        AviField.Items.Add(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).value)
                    End If
                Next
            End If
            ' These stay off until AviField_Click or SelField_Click enables them, so a move can't
            ' start before an item has been clicked.
            AddButton.Enabled = False
            RemoveButton.Enabled = False
            Up.Enabled = False
            Down.Enabled = False
        Catch ex As Exception
        End Try
        ' Preselecting the first separator entry makes sure Ok always finds a SelectedItem to
        ' read.
        Cbo_Options.SelectedIndex = 0

        Try
            Dim a As Integer
            For a = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(a).ToString)
            Next
            ' Setting Checked raises CheckedChanged only if the value actually changes; when it
            ' does, the handler ticks each entry through GlobalVariable1.SelectAll.
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Moves the selected SelField entry to the end of AviField. With nothing selected,
    ''' SelectedItem.ToString throws and the empty Catch drops it, but the buttons are already
    ''' enabled by then.
    ''' </summary>
    Private Sub RemoveButton_Click(sender As System.Object, e As System.EventArgs) Handles RemoveButton.Click
        Try
            AddButton.Enabled = True
            Up.Enabled = True
            Down.Enabled = True
            Dim ItemCount As Integer
            ItemCount = SelField.Items.Count - 1
            ' Matching is by text, so an entry with the same text as the last one also takes this
            ' branch. Here SelField may now be empty, so no index is set on it.
            If SelField.SelectedItem.ToString = SelField.Items(ItemCount).ToString Then
                AddButton.Enabled = True
                AviField.Items.Add(SelField.SelectedItem)
                SelField.Items.Remove(SelField.SelectedItem)
                AviField.Focus()
                AviField.SelectedIndex = 0
                Up.Enabled = True
                Down.Enabled = True
            Else
                AviField.Items.Add(SelField.SelectedItem)
                SelField.Items.Remove(SelField.SelectedItem)
                AviField.Focus()
                AviField.SelectedIndex = 0
                SelField.Focus()
                ' This branch means the last entry is still there, so SelField has at least one
                ' item and index 0 exists.
                SelField.SelectedIndex = 0
            End If
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Mirrors RemoveButton_Click: moves the selected AviField entry to the end of SelField and
    ''' reselects the first entry of each list that still has one.
    ''' </summary>
    Private Sub AddButton_Click(sender As System.Object, e As System.EventArgs) Handles AddButton.Click
        Try
            RemoveButton.Enabled = True
            Up.Enabled = True
            Down.Enabled = True
            Dim ItemCount As Integer
            ItemCount = AviField.Items.Count - 1
            ' When the moved entry was the last one, AviField may now be empty, so only SelField
            ' gets a selection.
            If AviField.SelectedItem.ToString = AviField.Items(ItemCount).ToString Then
                RemoveButton.Enabled = True
                SelField.Items.Add(AviField.SelectedItem)
                AviField.Items.Remove(AviField.SelectedItem)
                SelField.Focus()
                SelField.SelectedIndex = 0
                Up.Enabled = True
                Down.Enabled = True
            Else
                SelField.Items.Add(AviField.SelectedItem)
                AviField.Items.Remove(AviField.SelectedItem)
                SelField.Focus()
                SelField.SelectedIndex = 0
                AviField.Focus()
                AviField.SelectedIndex = 0
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' At the top entry it only adjusts the buttons. With no selection, SelectedIndex is -1 and
    ''' Items(-2) throws, which the empty Catch absorbs.
    ''' </summary>
    Private Sub Up_Click(sender As System.Object, e As System.EventArgs) Handles Up.Click
        Try
            If SelField.SelectedItem = SelField.Items(0) Then
                Up.Enabled = False
                Down.Enabled = True
            Else
                ' Copies the entry above to just below the selected one and then removes the
                ' original above it, so the two trade places: with [A,B,C] and C selected, the
                ' list becomes [A,B,C,B] and then [A,C,B].
                SelField.Items.Insert(SelField.SelectedIndex + 1, SelField.Items(SelField.SelectedIndex - 1))
                SelField.Items.RemoveAt(SelField.SelectedIndex - 1)
            End If
        Catch

        End Try
    End Sub
    Private Sub Down_Click(sender As System.Object, e As System.EventArgs) Handles Down.Click
        Try
            Dim ItemCount As Integer
            ItemCount = SelField.Items.Count - 1
            ' At the last entry it only flips the buttons; otherwise the entry below is copied in
            ' front of the selection and the original is removed, swapping the two.
            If SelField.SelectedItem = SelField.Items(ItemCount) Then
                Down.Enabled = False
                Up.Enabled = True
            Else
                SelField.Items.Insert(SelField.SelectedIndex, SelField.Items(SelField.SelectedIndex + 1))
                SelField.Items.RemoveAt(SelField.SelectedIndex + 1)
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Fires even on a click in empty space, so AddButton can be enabled with no item selected;
    ''' AddButton_Click then relies on its Catch.
    ''' </summary>
    Private Sub AviField_Click(sender As Object, e As System.EventArgs) Handles AviField.Click
        AddButton.Enabled = True
    End Sub
    Private Sub SelField_Click(sender As Object, e As System.EventArgs) Handles SelField.Click
        RemoveButton.Enabled = True
    End Sub
    Private Sub Ok_Click(sender As System.Object, e As System.EventArgs) Handles Ok.Click
        ' Clears the shared state left by earlier runs before any of it is read or set here.
        EmptyGlobalVariables()
        If Rb_ExcelSheet.Checked = True Then
            ' Export to a new workbook needs both a location and a name. Without either, it stops
            ' here before any query runs.
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If
        Try
            gReFirstFld = ""
            ' A single field has nothing to join with, so one or zero selected fields goes to the
            ' message at the end.
            If SelField.Items.Count > 1 Then
                Dim FrmRe As FrmNavigate
                Dim Data As String = Nothing
                ' Maps the separator name to its character. "None" leaves Data empty and uses the
                ' bare join operator instead.
                If Cbo_Options.SelectedItem.ToString = "None" Then
                    Data = Nothing
                ElseIf Cbo_Options.SelectedItem.ToString = "Space" Then
                    Data = " "
                ElseIf Cbo_Options.SelectedItem.ToString = "Comma" Then
                    Data = ","
                ElseIf Cbo_Options.SelectedItem.ToString = "/" Then
                    Data = "/"
                ElseIf Cbo_Options.SelectedItem.ToString = "-" Then
                    Data = "-"
                ElseIf Cbo_Options.SelectedItem.ToString = ":" Then
                    Data = ":"
                End If
                If Svr_sCAAT_Active Then
                    For a = 0 To SelField.Items.Count - 1
                        If Cbo_Options.SelectedItem.ToString = "None" Then
                            ' Each name is converted to nvarchar(max) so numbers and dates can be
                            ' added as text. Doubling "]" keeps a name that contains "]" inside
                            ' its bracketed identifier.
                            gReFirstFld = gReFirstFld & "  Convert(nvarchar(max),[" & Replace(SelField.Items(a).ToString, "]", "]]") & "]) + "
                        Else
                            gReFirstFld = gReFirstFld & "  Convert(nvarchar(max),[" & Replace(SelField.Items(a).ToString, "]", "]]") & "]) +'" & Data & "'+ "
                        End If
                    Next
                ElseIf Svr_sCAAT_Active = False Then
                    For a = 0 To SelField.Items.Count - 1
                        If Cbo_Options.SelectedItem.ToString = "None" Then
                            gReFirstFld = gReFirstFld & "  [" & SelField.Items(a) & "] & "
                        Else
                            gReFirstFld = gReFirstFld & "  [" & SelField.Items(a) & "]" & " &" & Chr(34) & Data & Chr(34) & "& "
                        End If
                    Next
                End If

                ' Cuts the join text left after the last field: 2 characters for "+ " or "& ", and
                ' 6 for a one-character separator term. For fields A and B with Comma in sheet
                ' mode, the built text ends [B] &","& and cutting 6 leaves [B] followed by a
                ' space, giving [A] &","& [B] as [CombinedColumn].
                If Cbo_Options.SelectedItem.ToString = "None" Then
                    gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 2)
                Else
                    gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 6)
                End If
                gReFirstFld = gReFirstFld + "as [CombinedColumn]"

                Try
                    ' Rebuilt on each run from the ticked entries. If none are ticked, Ok reopens
                    ' the form and stops before closing it or running anything.
                    gRESelFld_ToDis = New ArrayList
                    For a = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(a) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(a).ToString)
                        End If
                    Next
                    If gRESelFld_ToDis.Count = 0 Then
                        MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Show()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try


                ' The form closes before the long work, and the current workbook name is saved
                ' first so that workbook can be found again after a copy makes another workbook
                ' active.
                Me.Close()
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                GFName = "CombineColumn"
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                FrmRe = New FrmNavigate

                STartProgressBar()

                With FrmRe
                    If Svr_sCAAT_Active Then
                        If Server_Connection.FrmResultsEarlyBinding() = True Then
                            ' Rows.Count compared with Nothing is a comparison with 0, so an empty
                            ' result stops here with a message.
                            If cDs.Tables(0).Rows.Count = Nothing Then
                                EndProgressBar()

                                MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If
                        ' Logs the row count for server mode; the sheet-mode result form logs at
                        ' AddToAuditLog below.
                        AddToAuditLog_sCAAT(cDs.Tables(0).Rows.Count)
                    ElseIf Svr_sCAAT_Active = False Then
                        If GlobalVariable1.FrmResultsEarlyBinding() = True Then
                            If cDs.Tables(0).Rows.Count = Nothing Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                            If Rb_ExcelSheet.Checked = True Then
                                ' Cleared before the export so only sheet names added during this
                                ' run are read by the copy and delete steps below.
                                AryClassifyFld.Clear()
                                AryClassifyDel.Clear()

                                ' Alerts and screen updating are switched back on in every exit
                                ' from this branch, including the Catch at the next Try.
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                .LoadClassify()
                                .ExportToExcel()

                                Dim NewFolderPath As String
                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        NewFolderPath = ExcelSheetLoc_WBLocation
                                        NewFileName = ExcelSheetLoc_WBName
                                        Dim varlen As Integer = Nothing
                                        varlen = AryClassifyFld.Count
                                        ' Copying one or two sheets without a destination opens a
                                        ' new workbook holding the copies and makes it active,
                                        ' which is why SaveAs is called on ActiveWorkbook.
                                        Select Case varlen
                                            Case 1
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Copy()
                                            Case 2
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Copy()
                                        End Select
                                        ChDir(NewFolderPath)
                                        ' The folder and file name are joined as they are, so the
                                        ' stored location must end with a path separator.
                                        Call Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(NewFolderPath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
                                    End If
                                Catch ex As Exception
                                    EndProgressBar()
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End Try
                                Try
                                    ' Returns to the source workbook to delete the sheets listed
                                    ' in AryClassifyDel, with alerts off to skip Excel's delete
                                    ' prompt, then brings the new workbook to the front again.
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        Dim a As Integer
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        For a = 0 To AryClassifyDel.Count - 1
                                            Dim sheet_Name As String = Nothing
                                            sheet_Name = AryClassifyDel.Item(a).ToString
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.Sheets(sheet_Name).Delete()
                                        Next
                                        Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                    End If
                                Catch ex As Exception
                                End Try
                                ' The sheet export ends here: FrmNavigate is not shown and the
                                ' audit log is not written for this path.
                                EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                    End If
                    ' Double buffering reduces flicker while the results grid repaints. The dialog
                    ' is modal and is disposed once closed.
                    ExtensionMethods.ExtensionMethods.DoubleBuffered(.DataGridView1, True)
                    EndProgressBar()
                    .ShowDialog()
                    .Dispose()

                End With
            Else
                MessageBox.Show("Select more than one field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception
            ' Any failure in the run restores Excel's alert and screen settings and closes the
            ' form before showing the shared error message.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            EndProgressBar()
            Me.Close()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End Try
        ' Paths that leave early through Exit Sub skip this reset; only the no-fields-ticked check
        ' resets the cursor itself.
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

    End Sub

    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked Then
            Call GlobalVariable1.SelectAll(Me.Lst_SelInputFld)
        Else
            Call GlobalVariable1.UnSelectAll(Me.Lst_SelInputFld)
        End If
    End Sub

    Private Sub Help_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp.Click
        ' Server mode uses its own help file. Otherwise the BI, TS and Pro flags are checked in
        ' that order, and the general help file is used when none is set.
        If Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "CombineColumns.html")
        ElseIf Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "CombineColumns.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "CombineColumns.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "CombineColumns.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "CombineColumns.html")
            End If
        End If
    End Sub
    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' Opens the location dialog each time the Excel option becomes checked. Unchecking it, or
        ' choosing the result form, opens nothing.
        If Rb_ExcelSheet.Checked = True Then
            Dim frm_ExcelSheet As New Frm_ExcelSheet_Location()
            frm_ExcelSheet.ShowDialog()
            frm_ExcelSheet.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog once it closes.
        Using frm_TipoftheDay As New Frm_TipOftheDay
            frm_TipoftheDay.ShowDialog()
        End Using
    End Sub

End Class
