' Windows form for an Excel add-in that applies one of four page-setup actions to the worksheets
' the user ticks in a checked list. The caller sets SheetOptions before the form loads. Load reads
' it to fill the list from AvailableSheets, title the form and size the layout, then parses the
' active sheet's used-range address into cell strings for the Automatic/Dynamic combo. OK runs the
' chosen action on ActiveWorkbook through Globals.ThisAddIn.Application, saves the workbook and
' closes the form. Option Compare Text makes this file's string comparisons case-insensitive,
' including the combo test.
Option Compare Text
Imports Microsoft.Office.Interop
Public Class Frm_PrintSetup
    ''' <summary>
    ''' Mode selector read by Load, OK and Help: 0 sets the print area, 1 clears it, 2 removes page
    ''' breaks and 3 prints the checked sheets. Any other value skips all mode setup, and OK then
    ''' only saves and closes.
    ''' </summary>
    Public SheetOptions As Integer
    Dim colcount As String
    Dim rowcount As String
    Dim colrange As String
    ''' <summary>
    ''' Reused by Load for three successive splits of the used-range address, so its contents change
    ''' meaning between steps.
    ''' </summary>
    Dim rowrange() As String
    Dim colrange1 As String
    ''' <summary>
    ''' For a used range of "$A$1:$D$20", rowres ends as "D20" (last cell) and colres as "A1" (first
    ''' cell). Automatic mode copies them to Txt_Column and Txt_Row respectively.
    ''' </summary>
    Dim rowres As String
    Dim colres As String
    Dim sumcol As String
    Dim sumrow As String
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Frm_PrintSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The tab page at index 1 is removed on every load, before any mode is applied.
        tab_PrintSetup.TabPages.RemoveAt(1)
        ' Names are cleaned so they can be used as worksheet keys in OK, e.g. "'Sheet 1$'" becomes
        ' "Sheet 1". Only single quotes and trailing dollar signs are stripped.
        For Sheet As Integer = 0 To AvailableSheets.Count() - 1
            Dim AvaSheet As String = AvailableSheets.Item(Sheet).ToString
            AvaSheet = AvaSheet.Replace("'", "")
            AvaSheet = AvaSheet.TrimEnd("$"c)
            lstAvlFlds.Items.Add(AvaSheet)
        Next
        If SheetOptions = 0 Then
            ' Every branch assigns the same text, so within each mode QuickTip depends only on
            ' SheetOptions.
            If eCAAT_BI_SelectState = True Then
                QuickTip = "Set Print Area"
            ElseIf eCAAT_TS_SelectState = True Then
                QuickTip = "Set Print Area"
            ElseIf SCAAT_SelectState = True Then
                QuickTip = "Set Print Area"
            Else
                QuickTip = "Set Print Area"
            End If
            Me.Text = "Set Print Area"
            ' Mode 0 keeps the list narrow to leave room for Grp_SetPrintArea. The other modes
            ' widen it to 399 and hide the group.
            lstAvlFlds.Width = 223
            Grp_SetPrintArea.Visible = True
        ElseIf SheetOptions = 1 Then
            If eCAAT_BI_SelectState = True Then
                QuickTip = "Clear Print Area "
            ElseIf eCAAT_TS_SelectState = True Then
                QuickTip = "Clear Print Area "
            ElseIf SCAAT_SelectState = True Then
                QuickTip = "Clear Print Area "
            Else
                QuickTip = "Clear Print Area "
            End If
            Me.Text = "Clear Print Area"
            lstAvlFlds.Width = 399
            Grp_SetPrintArea.Visible = False
        ElseIf SheetOptions = 2 Then
            If eCAAT_BI_SelectState = True Then
                QuickTip = "Remove Page Breaks"
            ElseIf eCAAT_TS_SelectState = True Then
                QuickTip = "Remove Page Breaks"
            ElseIf SCAAT_SelectState = True Then
                QuickTip = "Remove Page Breaks"
            Else
                QuickTip = "Remove Page Breaks"
            End If
            Me.Text = "Remove Page Breaks"
            lstAvlFlds.Width = 399
            Grp_SetPrintArea.Visible = False
        ElseIf SheetOptions = 3 Then
            If eCAAT_BI_SelectState = True Then
                QuickTip = "Print Multiple Sheets"
            ElseIf eCAAT_TS_SelectState = True Then
                QuickTip = "Print Multiple Sheets"
            ElseIf SCAAT_SelectState = True Then
                QuickTip = "Print Multiple Sheets"
            Else
                QuickTip = "Print Multiple Sheets"
            End If
            Me.Text = "Print Multiple Sheets"
            lstAvlFlds.Width = 399
            Grp_SetPrintArea.Visible = False
        End If
        ChkSelectAll.Checked = True
        SelectAll(lstAvlFlds)
        Try
            Cmb_Options.Items.Add("Automatic")
            Cmb_Options.Items.Add("Dynamic")
            colrange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
            ' A single-cell used range has an address such as "$A$1" with no colon, so rowrange(1)
            ' below throws. The empty Catch then leaves the combo with items but no selection, and
            ' both text boxes unfilled.
            rowrange = colrange.Split(CChar(":"))
            colrange1 = rowrange(0)
            rowcount = rowrange(1)
            rowrange = rowcount.Split(CChar("$"))
            ' Splitting "$D$20" on "$" gives "", "D" and "20", so index 1 is the column and index
            ' 2 the row.
            rowres = rowrange(1) + rowrange(2)
            ' String plus Integer is added numerically here, so "20" + 1 gives 21, stored as "21".
            sumcol = rowrange(2) + 1
            colcount = colrange1
            rowrange = colcount.Split(CChar("$"))
            colres = rowrange(1) + rowrange(2)
            ' With the first cell "$A$1" this gives "A" & 2 = "A2", and the next line concatenates
            ' "A" + "21" into "A21".
            sumrow = rowrange(1) & (rowrange(2) + 1)
            sumcol = rowrange(1) + sumcol
            ' Setting the index raises SelectedIndexChanged, which copies rowres and colres into
            ' the text boxes. It must therefore come after they are computed.
            Cmb_Options.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Try
            If SheetOptions = 0 Then
                For item As Integer = 0 To lstAvlFlds.Items.Count - 1
                    If lstAvlFlds.GetItemChecked(item) Then
                        ' This Try is inside the loop, so a sheet that fails is reported and
                        ' skipped, and the remaining sheets are still processed.
                        Try
                            ' If neither radio button is checked, the sheet is left unchanged.
                            If Rb_EntireSheet.Checked = True Then
                                ' Every checked sheet gets the address of its own used range.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(lstAvlFlds.Items(item).ToString).PageSetup.PrintArea = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(lstAvlFlds.Items(item).ToString).UsedRange.Address
                            ElseIf Rb_SelectedRange.Checked = True Then
                                ' The address string of the current selection is applied to every
                                ' checked sheet. For example, $B$2:$C$5 selected on the active
                                ' sheet becomes B2:C5 on each of them.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(lstAvlFlds.Items(item).ToString).PageSetup.PrintArea = Globals.ThisAddIn.Application.Selection.Address
                            End If
                        Catch ex As Exception
                            MessageBox.Show(lstAvlFlds.Items(item).ToString & ": " & ex.Message)
                        End Try
                    End If
                Next
            ElseIf SheetOptions = 1 Then
                ' In modes 1 and 2 each sheet has its own Try, so a failing sheet is reported and
                ' the sheets after it are still processed.
                Try
                    For item As Integer = 0 To lstAvlFlds.Items.Count - 1
                        If lstAvlFlds.GetItemChecked(item) Then
                            Try
                                ' Assigning False to PageSetup.PrintArea removes the sheet's print
                                ' area.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(lstAvlFlds.Items(item).ToString).PageSetup.PrintArea = False
                            Catch ex As Exception
                                MessageBox.Show(lstAvlFlds.Items(item).ToString & ": " & ex.Message)
                            End Try
                        End If
                    Next
                Catch ex As Exception
                End Try
            ElseIf SheetOptions = 2 Then
                Try
                    For item As Integer = 0 To lstAvlFlds.Items.Count - 1
                        If lstAvlFlds.GetItemChecked(item) Then
                            Try
                                ' Manual breaks are reset first. Hiding DisplayPageBreaks then
                                ' removes the dotted break lines from the sheet view.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(lstAvlFlds.Items(item).ToString).ResetAllPageBreaks()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(lstAvlFlds.Items(item).ToString).Rows.PageBreak = Excel.XlPageBreak.xlPageBreakNone
                                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(lstAvlFlds.Items(item).ToString).Rows.PageBreak = Excel.XlPageBreak.xlPageBreakNone
                                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(lstAvlFlds.Items(item).ToString).DisplayPageBreaks = False
                            Catch ex As Exception
                                MessageBox.Show(lstAvlFlds.Items(item).ToString & ": " & ex.Message)
                            End Try
                        End If
                    Next
                Catch ex As Exception
                End Try
            ElseIf SheetOptions = 3 Then
                ' If no sheet is checked, SheetNames stays Nothing and the Split call throws. The
                ' outer Catch then shows the error, printing and saving are skipped, and the form
                ' still closes.
                Dim SheetNames As String = Nothing
                Dim PrintSheet As String()
                ' ReDim Preserve to seqId keeps exactly one slot per checked sheet. With three
                ' checked sheets the array ends with indexes 0 to 2, in list order.
                Dim SheetValue(1) As String
                Dim seqId As Integer = 0
                For item As Integer = 0 To lstAvlFlds.Items.Count - 1
                    If lstAvlFlds.GetItemChecked(item) Then
                        SheetNames = SheetNames + """" + lstAvlFlds.Items(item).ToString & ""","
                        ReDim Preserve SheetValue(seqId)
                        SheetValue(seqId) = lstAvlFlds.Items(item).ToString
                        seqId += 1
                    End If
                Next
                PrintSheet = SheetNames.Split(","c)
                ' Passing an array of names to Worksheets returns one Sheets object covering all
                ' of them. PrintOut therefore prints them together in a single call.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(SheetValue).PrintOut()
            End If
            ' Runs after every mode, including mode 3. Per-sheet errors in modes 0 to 2 are caught
            ' inside the loops, so the workbook is saved even when some sheets failed.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' The form closes whether or not the action or the save failed.
        Me.Close()
    End Sub

    Private Sub Cmb_Options_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_Options.SelectedIndexChanged
        ' Automatic shows the used-range cells found in Load and locks both boxes. Dynamic unlocks
        ' only Txt_Column and keeps whatever text is already there.
        If Cmb_Options.SelectedItem = "Automatic" Then
            Txt_Column.Text = rowres
            Txt_Row.Text = colres
            Txt_Column.Enabled = False
            Txt_Row.Enabled = False
        ElseIf Cmb_Options.SelectedItem = "Dynamic" Then
            Txt_Column.Enabled = True
            Txt_Row.Enabled = False
        End If
    End Sub

    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSelectAll.CheckedChanged
        ' Checking or unchecking the box ticks or unticks every sheet in the list.
        If ChkSelectAll.Checked Then
            SelectAll(lstAvlFlds)
        Else
            UnSelectAll(lstAvlFlds)
        End If
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The help file is chosen by the server flag first, then the BI flag, then the TS flag,
        ' else the default file. The topic page follows SheetOptions, and values outside 0 to 3
        ' show no help.
        If Server_Connection.Svr_sCAAT_Active = True Then
            If SheetOptions = 0 Then

                Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "SetPrintArea.html")
            ElseIf SheetOptions = 1 Then
                Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "ClearPrintArea.html")
            ElseIf SheetOptions = 2 Then
                Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "RemovePageBreaks.html")
            ElseIf SheetOptions = 3 Then
                Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "PrintMultipleSheets.html")
            End If

        Else
            If eCAAT_BI_SelectState = True Then
                If SheetOptions = 0 Then

                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SetPrintArea.html")
                ElseIf SheetOptions = 1 Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ClearPrintArea.html")
                ElseIf SheetOptions = 2 Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "RemovePageBreaks.html")
                ElseIf SheetOptions = 3 Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "PrintMultipleSheets.html")
                End If
            ElseIf eCAAT_TS_SelectState = True Then
                If SheetOptions = 0 Then

                    Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SetPrintArea.html")
                ElseIf SheetOptions = 1 Then
                    Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ClearPrintArea.html")
                ElseIf SheetOptions = 2 Then
                    Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "RemovePageBreaks.html")
                ElseIf SheetOptions = 3 Then
                    Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "PrintMultipleSheets.html")
                End If

            Else
                If SheetOptions = 0 Then

                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SetPrintArea.html")
                ElseIf SheetOptions = 1 Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ClearPrintArea.html")
                ElseIf SheetOptions = 2 Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "RemovePageBreaks.html")
                ElseIf SheetOptions = 3 Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "PrintMultipleSheets.html")
                End If

            End If
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Dim Frm_Quicktip As Frm_TipOftheDay
        ' A new tip form is created on each click and shown modally, blocking this form until it
        ' closes.
        Frm_Quicktip = New Frm_TipOftheDay()
        Frm_Quicktip.ShowDialog()
    End Sub
End Class
