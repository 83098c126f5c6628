' Lets the user reorder the active workbook's worksheets, either by hand in a list box or
' alphabetically, and can add an index sheet that lists them. On load the list is filled with
' worksheet names in tab order. The up and down buttons swap the selected name with its neighbour,
' and choosing the alphabetic option locks those controls. OK applies the chosen order with screen
' updating and alerts off, saves the workbook, then calls IndexSheets if the check box is set.
' Option Compare Text makes the name comparisons here, including the alphabetic sort,
' case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Public Class Frm_ArrangeSheets

    ''' <summary>
    ''' Swaps the selected name with the one above it by inserting a copy of the upper neighbour
    ''' just below the selection, then removing the original neighbour. For example, [A,B,C] with B
    ''' selected becomes [A,B,A,C] and then [B,A,C].
    ''' </summary>
    Private Sub Btn_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Up.Click
        Try
            ' The top item has nowhere to go. With nothing selected, the index arithmetic below
            ' throws, and the empty Catch swallows it.
            If lb_ArrangeSheets.SelectedItem = lb_ArrangeSheets.Items(0) Then
                Exit Sub
            End If
            lb_ArrangeSheets.Items.Insert(lb_ArrangeSheets.SelectedIndex + 1, lb_ArrangeSheets.Items.Item(lb_ArrangeSheets.SelectedIndex - 1))
            lb_ArrangeSheets.Items.RemoveAt(lb_ArrangeSheets.SelectedIndex - 1)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the up button. A copy of the lower neighbour is inserted at the selected position,
    ''' then the entry after the selected item is removed. This relies on the selection moving down
    ''' with its item when an entry is inserted ahead of it. [A,B,C] with B selected should end as
    ''' [A,C,B].
    ''' </summary>
    Private Sub Btn_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Down.Click
        Try
            Dim ItemCount As Integer = lb_ArrangeSheets.Items.Count - 1
            If lb_ArrangeSheets.SelectedItem = lb_ArrangeSheets.Items(ItemCount) Then
                Exit Sub
            End If
            lb_ArrangeSheets.Items.Insert(lb_ArrangeSheets.SelectedIndex, lb_ArrangeSheets.Items.Item(lb_ArrangeSheets.SelectedIndex + 1))
            lb_ArrangeSheets.Items.RemoveAt(lb_ArrangeSheets.SelectedIndex + 1)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Lists only members of Worksheets, in tab order. If enumeration fails part way, the list
    ''' keeps whatever was added before the failure.
    ''' </summary>
    Private Sub Frm_ArrangeSheets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_TS_SelectState = True Then
            QuickTip = "Rearrange Sheets"
        Else
            QuickTip = "Rearrange Sheets"
        End If
        Try
            For Each ws In Globals.ThisAddIn.Application.Worksheets
                lb_ArrangeSheets.Items.Add(ws.Name)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Picks the help file by the same state flag the load handler checks. Both calls open the same
    ''' topic.
    ''' </summary>
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        If eCAAT_TS_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Organise.html#IDH_RearrangeSheet")
        Else
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Organise.html#IDH_RearrangeSheet")
        End If
    End Sub

    ''' <summary>
    ''' Only one path runs, chosen by the radio buttons. Each closes the dialog and the progress
    ''' window on success. Afterwards, execution still falls through to the index-sheet step and
    ''' then restores screen updating and alerts.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        If Rb_Manual.Checked = True Then
            EmptyGlobalVariables()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            WINCER_PF.processThread.Show("Loading Results, Please Wait")
            Try
                ' Moves list item i+1 to workbook position i+1, so after each pass the first i+1
                ' sheets match list items 1..i+1. Trace: list [B,C,A] over sheets [A,B,C] gives
                ' [C,A,B]; item A is then already in place. A failed move is skipped, so one bad
                ' name doesn't stop the rest.
                For i As Integer = 0 To lb_ArrangeSheets.Items.Count - 2
                    Try
                        Globals.ThisAddIn.Application.Sheets(lb_ArrangeSheets.Items.Item(i + 1)).activate()
                        Globals.ThisAddIn.Application.Sheets(lb_ArrangeSheets.Items.Item(i + 1)).Move(Before:=Globals.ThisAddIn.Application.Sheets(i + 1))
                    Catch ex As Exception

                    End Try
                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                ' The first list item is placed last, by moving it to the front, which shifts the
                ' already ordered items into positions 2..n. [C,A,B] becomes [B,C,A].
                Globals.ThisAddIn.Application.Sheets(lb_ArrangeSheets.Items.Item(0).ToString).activate()
                Globals.ThisAddIn.Application.Sheets(lb_ArrangeSheets.Items.Item(0).ToString).Move(Before:=Globals.ThisAddIn.Application.Sheets(1))
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                WINCER_PF.processThread.Close()
                Me.Close()
            Catch ex As Exception
                WINCER_PF.processThread.Close()
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
        ElseIf Rb_Alphabetic.Checked = True Then
            EmptyGlobalVariables()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            WINCER_PF.processThread.Show("Loading Results, Please Wait")
            Try
                Globals.ThisAddIn.Application.Application.ScreenUpdating = False
                Dim lWkCnt As Integer = Globals.ThisAddIn.Application.Worksheets.Count
                ' With a single worksheet there is nothing to sort: nothing is saved, the dialog
                ' closes, and the index sheet is built if requested.
                If lWkCnt = 1 Then
                    WINCER_PF.processThread.Close()
                    Me.Close()
                    If Chk_IndexSheet.Checked = True Then
                        IndexSheets()
                    End If
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Exit Sub
                End If
                ' Selection-style sort done with moves. For each position i, any later sheet whose
                ' name is smaller is moved in front of sheet i and becomes the new sheet i. So
                ' after pass i, position i holds the smallest remaining name. [C,B,A] goes to
                ' [B,C,A], then [A,B,C], and pass 2 changes nothing.
                For i As Integer = 1 To lWkCnt - 1
                    For j As Integer = i + 1 To lWkCnt
                        If Globals.ThisAddIn.Application.Worksheets(j).Name < Globals.ThisAddIn.Application.Worksheets(i).Name Then
                            Globals.ThisAddIn.Application.Worksheets(j).Move(Before:=Globals.ThisAddIn.Application.Worksheets(i))
                        End If
                    Next j
                Next i
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                WINCER_PF.processThread.Close()
                Me.Close()
            Catch ex As Exception
                WINCER_PF.processThread.Close()
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
        End If
        ' Reached after either path, even after a caught failure. If neither option is checked,
        ' only this step runs.
        If Chk_IndexSheet.Checked = True Then
            IndexSheets()
        End If
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' The manual list and its buttons are only usable when the alphabetic option is off.
    ''' </summary>
    Private Sub Rb_Alphabetic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Alphabetic.CheckedChanged
        Try
            If Rb_Alphabetic.Checked = True Then
                lb_ArrangeSheets.Enabled = False
                Btn_Up.Enabled = False
                Btn_Down.Enabled = False
            Else
                lb_ArrangeSheets.Enabled = True
                Btn_Up.Enabled = True
                Btn_Down.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds an index on a newly added sheet, one row per other worksheet. Each row holds the name
    ''' (as a link when visible), its visibility, and its used-range rows, columns and cell count.
    ''' The finished sheet is moved to the front. Any failure ends the method silently, and the
    ''' partial index is left as it is.
    ''' </summary>
    Private Sub IndexSheets()
        Try
            Dim lActiveSheetcount As Long = 1
            Dim lstActiveSheet As Object
            Dim lnewSheet As Object
            lstActiveSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
            GFName = "Index"
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The new sheet is added before any old "IndexSheet" is deleted. That way the delete
            ' can't fail for being the workbook's only sheet. Alerts are off so Excel doesn't ask
            ' to confirm the delete.
            lnewSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(lstActiveSheet))

            Try
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets("IndexSheet").delete()
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Dim KWSheetName As String = "IndexSheet"
            ' If naming the sheet from ListOfSheetNames throws, the name falls back to GFName
            ' ("Index") joined to gReFirstFld with an underscore.
            Try
                Dim indexStr As String = ListOfSheetNames(KWSheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = indexStr
            Catch
                Globals.ThisAddIn.Application.ActiveSheet.Name = GFName & "_" & gReFirstFld
            End Try

            ' The active sheet is the one just added. Each header cell is bold and red and also
            ' gets a workbook-level defined name.
            With Globals.ThisAddIn.Application.ActiveSheet
                .Columns(1).ClearContents()
                .Cells(1, 1) = "INDEX"
                .Cells(1, 1) = "SheetName"
                .cells(1, 2) = "Type"
                .cells(1, 3) = "No.Rows"
                .cells(1, 4) = "No.Columns"
                .cells(1, 5) = "No.Of Cells"
                .Cells(1, 1).font.bold = True
                .Cells(1, 2).font.bold = True
                .Cells(1, 3).font.bold = True
                .Cells(1, 4).font.bold = True
                .Cells(1, 5).font.bold = True
                .Cells(1, 1).font.Color = RGB(240, 30, 40)
                .Cells(1, 2).font.Color = RGB(240, 30, 40)
                .Cells(1, 3).font.Color = RGB(240, 30, 40)
                .Cells(1, 4).font.Color = RGB(240, 30, 40)
                .Cells(1, 5).font.Color = RGB(240, 30, 40)
                .Cells(1, 1).Name = "SheetName"
                .cells(1, 2).Name = "Type"
                .cells(1, 3).Name = "No.Rows"
                .cells(1, 4).Name = "No.Columns"
                .cells(1, 5).Name = "No.OfCells"
            End With
            Dim wb As Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook
            Dim lav As Integer = 1
            Dim ws As Object
            For Each ws In wb.Worksheets
                ' Skips the index sheet itself by comparing names. Row lav+1 is the next free row
                ' below the header.
                If ws.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then
                    Dim snme$
                    snme = ws.Name
                    ' Hidden and very hidden sheets get their name as plain text without a link.
                    If ws.Visible = Excel.XlSheetVisibility.xlSheetHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(lav + 1, 1).value = snme
                        Globals.ThisAddIn.Application.Cells(lav + 1, 2).value = "Hidden Sheet"
                    ElseIf ws.Visible = Excel.XlSheetVisibility.xlSheetVeryHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(lav + 1, 1).value = snme
                        Globals.ThisAddIn.Application.Cells(lav + 1, 2).value = "Very Hidden Sheet"
                    ElseIf ws.Visible = Excel.XlSheetVisibility.xlSheetVisible Then
                        ' Visible sheets get an internal hyperlink to cell A1. The name is quoted
                        ' in the sub-address so names with spaces or symbols resolve. The branches
                        ' differ only in the text shown.
                        If snme.Contains(" ") Then
                            Globals.ThisAddIn.Application.ActiveSheet.cells(lav + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(lav + 1, 1), Address:="", SubAddress:="'" & snme & "'!A1", TextToDisplay:=snme)
                        ElseIf snme.Contains("@") Or snme.Contains("!") Or snme.Contains("#") Or snme.Contains("$") Or snme.Contains("%") Or snme.Contains("^") Or snme.Contains("&") Or snme.Contains("*") Or snme.Contains("`") Or snme.Contains("-") Then
                            Globals.ThisAddIn.Application.ActiveSheet.cells(lav + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(lav + 1, 1), Address:="", SubAddress:="'" & snme & "'!A1", TextToDisplay:="'" & snme & "")
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(lav + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(lav + 1, 1), Address:="", SubAddress:="'" & snme & "'!A1", TextToDisplay:=snme)
                        End If
                        Globals.ThisAddIn.Application.Cells(lav + 1, 2).value = "Sheet"
                    End If
                    ' Counts come from each sheet's UsedRange. A used range of A1:C10 gives 10
                    ' rows, 3 columns and 30 cells. Unqualified Cells here refers to the active
                    ' sheet, which is the index.
                    Globals.ThisAddIn.Application.Cells(lav + 1, 3).value = Globals.ThisAddIn.Application.Worksheets(snme).UsedRange.Rows.count
                    Globals.ThisAddIn.Application.Cells(lav + 1, 4).value = Globals.ThisAddIn.Application.Worksheets(snme).UsedRange.Columns.count
                    Globals.ThisAddIn.Application.Cells(lav + 1, 5).value = Globals.ThisAddIn.Application.Cells(lav + 1, 3).value * Globals.ThisAddIn.Application.Cells(lav + 1, 4).value
                    lav = lav + 1
                End If
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
            ' Moved ahead of the first worksheet, so the index is the first tab.
            Globals.ThisAddIn.Application.ActiveSheet.Move(before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1))
            EnableDisableMenuAfterExcelView()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The tip dialog is modal and is disposed when it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub
End Class
