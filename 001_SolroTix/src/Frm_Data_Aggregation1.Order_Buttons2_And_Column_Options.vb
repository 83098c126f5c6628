' Runs the reorder buttons for two checked lists of worksheet names, plus a few Excel and
' radio-button helpers on the same form. Each move handler shifts entries by inserting a copy and
' removing the original. It relies on the selection moving with the original entry, and it
' re-applies the tick that a reinserted entry loses. Each move handler swallows its errors, so an
' empty list or no selection leaves the list as it was. EmpCol and FillColumn act on the active
' sheet of Globals.ThisAddIn.Application, and Option Compare Text makes string comparisons here
' ignore case.
Option Compare Text
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.office.Interop
Partial Public Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form

#Region "Move item in list to first row with selected in Sheet Sequence "
    ''' <summary>
    ''' Moves the selected sheet to the top. With [A,B,C,D] and C selected (index 2), inserting C at
    ''' 0 gives [C,A,B,C,D], and the selection is carried to the original at index 3. RemoveAt(3)
    ''' then leaves [C,A,B,D], and the copy is ticked and selected.
    ''' </summary>
    Private Sub Btn_FullUp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FullUp2.Click
        Try
            ' The check compares entry values, not positions, so any selected entry whose text
            ' equals the first one's ends the click. On an empty list Items(0) throws, and the
            ' Catch absorbs it.
            If Chk_ListofWorkSheet2.SelectedItem = Chk_ListofWorkSheet2.Items(0) Then
                Exit Sub
            End If
            ' Read before the insert because the copy placed at the top comes in unticked. With
            ' nothing selected the index is -1 and this call throws, so the list is left
            ' untouched.
            Dim WasChecked As Boolean = Chk_ListofWorkSheet2.GetItemChecked(Chk_ListofWorkSheet2.SelectedIndex)
            Chk_ListofWorkSheet2.Items.Insert(0, Chk_ListofWorkSheet2.Items(Chk_ListofWorkSheet2.SelectedIndex))
            ' SelectedIndex now points one past where it was, at the original entry, because the
            ' insert above pushed it down.
            Chk_ListofWorkSheet2.Items.RemoveAt(Chk_ListofWorkSheet2.SelectedIndex)
            ' Inserted entries start unticked, so the moved sheet is given its earlier tick here.
            Chk_ListofWorkSheet2.SetItemChecked(0, WasChecked)
            ' Keeps the moved sheet highlighted for the next button press.
            Chk_ListofWorkSheet2.SelectedIndex = 0
        Catch
        End Try
    End Sub
#End Region
#Region " Move item in list up with selected in Sheet Sequence "
    ''' <summary>
    ''' Swaps the selected sheet with the one above by moving the neighbour down instead. With
    ''' [A,B,C,D] and C at index 2, inserting B at 3 gives [A,B,C,B,D]. RemoveAt(1) then gives
    ''' [A,C,B,D] and carries the selection to C at index 1. The selected entry is never reinserted,
    ''' so it keeps its own tick.
    ''' </summary>
    Private Sub Btn_Up2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Up2.Click
        Try
            If Chk_ListofWorkSheet2.SelectedItem = Chk_ListofWorkSheet2.Items(0) Then
                Exit Sub
            End If
            ' Only the neighbour is copied, so only its tick needs saving. With no selection this
            ' reads index -2 and throws, and the Catch ends the click.
            Dim NeighbourChecked As Boolean = Chk_ListofWorkSheet2.GetItemChecked(Chk_ListofWorkSheet2.SelectedIndex - 1)
            Chk_ListofWorkSheet2.Items.Insert(Chk_ListofWorkSheet2.SelectedIndex + 1, Chk_ListofWorkSheet2.Items(Chk_ListofWorkSheet2.SelectedIndex - 1))
            Chk_ListofWorkSheet2.Items.RemoveAt(Chk_ListofWorkSheet2.SelectedIndex - 1)
            ' After the removal SelectedIndex is one lower, so SelectedIndex + 1 is where the
            ' copied neighbour now sits.
            Chk_ListofWorkSheet2.SetItemChecked(Chk_ListofWorkSheet2.SelectedIndex + 1, NeighbourChecked)
        Catch
        End Try
    End Sub
#End Region
#Region "Move item in list down with selected in Sheet Sequence "
    ''' <summary>
    ''' Mirrors the up move by copying the neighbour below in front of the selection. With [A,B,C,D]
    ''' and B at index 1, the insert gives [A,C,B,C,D] and pushes the selection to 2. Removing index
    ''' 3 then leaves [A,C,B,D] with B selected at 2.
    ''' </summary>
    Private Sub Btn_Down2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Down2.Click
        Try
            Dim End1 As Integer
            End1 = Chk_ListofWorkSheet2.Items.Count - 1
            ' Compares values like the top check, so an entry equal to the last one cannot move
            ' down. On an empty list End1 is -1, and Items(-1) throws into the Catch.
            If Chk_ListofWorkSheet2.SelectedItem = Chk_ListofWorkSheet2.Items(End1) Then
                Exit Sub
            End If
            ' With no selection this reads index 0 without failing, but the Insert at -1 that
            ' follows throws before the list changes.
            Dim NeighbourChecked As Boolean = Chk_ListofWorkSheet2.GetItemChecked(Chk_ListofWorkSheet2.SelectedIndex + 1)
            Chk_ListofWorkSheet2.Items.Insert(Chk_ListofWorkSheet2.SelectedIndex, Chk_ListofWorkSheet2.Items(Chk_ListofWorkSheet2.SelectedIndex + 1))
            Chk_ListofWorkSheet2.Items.RemoveAt(Chk_ListofWorkSheet2.SelectedIndex + 1)
            ' SelectedIndex - 1 is the copy's position, just before the selected entry.
            Chk_ListofWorkSheet2.SetItemChecked(Chk_ListofWorkSheet2.SelectedIndex - 1, NeighbourChecked)
        Catch
        End Try

    End Sub
#End Region
#Region "Move item in list to last row with selected in Sheet Sequence "
    ''' <summary>
    ''' Appends a copy of the selected sheet and removes the original, so the count returns to End1
    ''' + 1 and the copy lands at End1. With [A,B,C,D] and B selected this gives [A,B,C,D,B], then
    ''' [A,C,D,B].
    ''' </summary>
    Private Sub Btn_FullDown2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FullDown2.Click
        Try
            Dim End1 As Integer
            End1 = Chk_ListofWorkSheet2.Items.Count - 1
            If Chk_ListofWorkSheet2.SelectedItem = Chk_ListofWorkSheet2.Items(End1) Then
                Exit Sub
            End If
            Dim WasChecked As Boolean = Chk_ListofWorkSheet2.GetItemChecked(Chk_ListofWorkSheet2.SelectedIndex)
            Chk_ListofWorkSheet2.Items.Insert(End1 + 1, Chk_ListofWorkSheet2.Items(Chk_ListofWorkSheet2.SelectedIndex))
            ' Appending after the last entry leaves the selection's index unchanged, so this still
            ' removes the original.
            Chk_ListofWorkSheet2.Items.RemoveAt(Chk_ListofWorkSheet2.SelectedIndex)
            ' End1 was computed before the insert and is the last index again once the original is
            ' gone.
            Chk_ListofWorkSheet2.SetItemChecked(End1, WasChecked)
            Chk_ListofWorkSheet2.SelectedIndex = End1
        Catch
        End Try
    End Sub
#End Region
#Region "Create your own sheet sequence on Checklist"
#Region " Move item in list to first row with selected"
    ''' <summary>
    ''' Same top move as Btn_FullUp2_Click, applied to the second list. The trace and the failure
    ''' cases there hold unchanged.
    ''' </summary>
    Private Sub Btn_Sec_FullUp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Sec_FullUp2.Click
        Try
            If Chk_Sec_ListofWorkSheet2.SelectedItem = Chk_Sec_ListofWorkSheet2.Items(0) Then
                Exit Sub
            End If

            Dim WasChecked As Boolean = Chk_Sec_ListofWorkSheet2.GetItemChecked(Chk_Sec_ListofWorkSheet2.SelectedIndex)
            Chk_Sec_ListofWorkSheet2.Items.Insert(0, Chk_Sec_ListofWorkSheet2.Items(Chk_Sec_ListofWorkSheet2.SelectedIndex))

            Chk_Sec_ListofWorkSheet2.Items.RemoveAt(Chk_Sec_ListofWorkSheet2.SelectedIndex)
            Chk_Sec_ListofWorkSheet2.SetItemChecked(0, WasChecked)
            Chk_Sec_ListofWorkSheet2.SelectedIndex = 0

        Catch
        End Try
    End Sub
#End Region
#Region " Move item in list up with selected"
    ''' <summary>
    ''' Same neighbour swap as Btn_Up2_Click, on the second list. The selected entry keeps its tick,
    ''' and the neighbour's tick is restored at its new index.
    ''' </summary>
    Private Sub Btn_Sec_Up2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Sec_Up2.Click
        Try
            If Chk_Sec_ListofWorkSheet2.SelectedItem = Chk_Sec_ListofWorkSheet2.Items(0) Then
                Exit Sub
            End If
            Dim NeighbourChecked As Boolean = Chk_Sec_ListofWorkSheet2.GetItemChecked(Chk_Sec_ListofWorkSheet2.SelectedIndex - 1)
            Chk_Sec_ListofWorkSheet2.Items.Insert(Chk_Sec_ListofWorkSheet2.SelectedIndex + 1, Chk_Sec_ListofWorkSheet2.Items(Chk_Sec_ListofWorkSheet2.SelectedIndex - 1))
            Chk_Sec_ListofWorkSheet2.Items.RemoveAt(Chk_Sec_ListofWorkSheet2.SelectedIndex - 1)
            Chk_Sec_ListofWorkSheet2.SetItemChecked(Chk_Sec_ListofWorkSheet2.SelectedIndex + 1, NeighbourChecked)

        Catch
        End Try

    End Sub
#End Region
#Region "Move item in list down with selected"
    ''' <summary>
    ''' Same downward swap as Btn_Down2_Click, on the second list. The copy of the lower neighbour
    ''' ends up at SelectedIndex - 1.
    ''' </summary>
    Private Sub Btn_Sec_Down2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Sec_Down2.Click
        Try
            Dim End1 As Integer
            End1 = Chk_Sec_ListofWorkSheet2.Items.Count - 1
            If Chk_Sec_ListofWorkSheet2.SelectedItem = Chk_Sec_ListofWorkSheet2.Items(End1) Then
                Exit Sub
            End If

            Dim NeighbourChecked As Boolean = Chk_Sec_ListofWorkSheet2.GetItemChecked(Chk_Sec_ListofWorkSheet2.SelectedIndex + 1)
            Chk_Sec_ListofWorkSheet2.Items.Insert(Chk_Sec_ListofWorkSheet2.SelectedIndex, Chk_Sec_ListofWorkSheet2.Items(Chk_Sec_ListofWorkSheet2.SelectedIndex + 1))
            Chk_Sec_ListofWorkSheet2.Items.RemoveAt(Chk_Sec_ListofWorkSheet2.SelectedIndex + 1)
            Chk_Sec_ListofWorkSheet2.SetItemChecked(Chk_Sec_ListofWorkSheet2.SelectedIndex - 1, NeighbourChecked)

        Catch
        End Try
    End Sub
#End Region
#Region "Move item in list to last row with selected"
    ''' <summary>
    ''' Same append-then-remove move as Btn_FullDown2_Click, on the second list. The moved entry
    ''' ends at End1 and stays selected.
    ''' </summary>
    Private Sub Btn_Sec_FullDown2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Sec_FullDown2.Click
        Try
            Dim End1 As Integer
            End1 = Chk_Sec_ListofWorkSheet2.Items.Count - 1
            If Chk_Sec_ListofWorkSheet2.SelectedItem = Chk_Sec_ListofWorkSheet2.Items(End1) Then
                Exit Sub
            End If

            Dim WasChecked As Boolean = Chk_Sec_ListofWorkSheet2.GetItemChecked(Chk_Sec_ListofWorkSheet2.SelectedIndex)
            Chk_Sec_ListofWorkSheet2.Items.Insert(End1 + 1, Chk_Sec_ListofWorkSheet2.Items(Chk_Sec_ListofWorkSheet2.SelectedIndex))
            Chk_Sec_ListofWorkSheet2.Items.RemoveAt(Chk_Sec_ListofWorkSheet2.SelectedIndex)
            Chk_Sec_ListofWorkSheet2.SetItemChecked(End1, WasChecked)
            Chk_Sec_ListofWorkSheet2.SelectedIndex = End1

        Catch
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Empties the whole second list, ticks included; nothing in these handlers refills it.
    ''' </summary>
    Private Sub Btn_ColName_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ColName_Clear.Click
        Try
            Chk_Sec_ListofWorkSheet2.Items.Clear()
        Catch ex As Exception

        End Try

    End Sub
#End Region
#Region "Delete Column Which is empty"
    ''' <summary>
    ''' Works on the active sheet. Columns are scanned right to left, so deleting a column never
    ''' renumbers one still to be visited. A column is deleted when its one non-empty cell is the
    ''' header in row 1. Column numbers run from 1 to the used-range width, so the scan lines up
    ''' with the data only when the used range starts in column A. Any error ends the scan silently.
    ''' </summary>
    Private Sub EmpCol() ' for delete empty column
        ' Because the test needs CountA to be exactly 1, an entirely blank column (CountA 0) is
        ' kept. A column whose single value lies below row 1 is also kept.
        Try
            'Define x as column and the column count
            Dim x, Col As Long
            'Get the column count of total used range in sheet
            Col = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            'Loop until total column
            For x = Col To 1 Step -1
                'Here one row count is there Any Value Of The Column that indicate its not empty 
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(x)) = 1 Then
                    'if cell 1,x is not null then
                    If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, x).value Is Nothing Then
                        'Delete the column
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(x).EntireColumn.Delete()
                    End If
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Populate Column Name if Its Empty Then Populate Column_ Name  "
    ''' <summary>
    ''' Names blank headers in row 1 of the active sheet. The suffix is the zero-based z, one less
    ''' than the column number: a blank header in column C (z = 2) becomes Column_2. Like EmpCol,
    ''' the loop counts from column A, so it matches the data only when the used range starts there.
    ''' </summary>
    Private Sub FillColumn()
        Try
            Dim Column1 As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count
            Dim ColLen As Long = Column1 - 1
            Dim StrColvalue As String

            For z As Long = 0 To ColLen
                StrColvalue = Globals.ThisAddIn.Application.ActiveSheet.cells(1, z + 1).value
                ' In VB a String compared with Nothing is true when it is empty, so this branch
                ' takes both empty and unset cells. The ElseIf below catches text made only of
                ' spaces.
                If StrColvalue = Nothing Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, z + 1).value = "Column_" & z

                ElseIf Len(StrColvalue.Trim) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, z + 1).value = "Column_" & z

                End If
            Next
            ' Autofits every column of the sheet, not only the ones renamed above.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "Click On Rb_SingleColumn"
    ''' <summary>
    ''' Shows the column-name group only while single-column mode is ticked. CheckedChanged also
    ''' fires on unticking, so the group hides again when another option is picked.
    ''' </summary>
    Private Sub Rb_SingleColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SingleColumn.CheckedChanged
        If Rb_SingleColumn.Checked = True Then
            Grp_SelectColName.Visible = True

        ElseIf Rb_SingleColumn.Checked = False Then
            Grp_SelectColName.Visible = False

        End If
    End Sub
#End Region
#Region "Click On Rb_MultipleColName"
    ''' <summary>
    ''' Hides the column-name group and opens a new Frm_SelectMultipleColumn modally on each click,
    ''' so this form waits until that dialog closes. The ElseIf shows the group again if the click
    ''' left the button unticked.
    ''' </summary>
    Private Sub Rb_MultipleColName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_MultipleColName.Click
        If Rb_MultipleColName.Checked = True Then
            Grp_SelectColName.Visible = False
            Dim Frm_SelectMultipleColumn As New Frm_SelectMultipleColumn
            Frm_SelectMultipleColumn.ShowDialog()
        ElseIf Rb_MultipleColName.Checked = False Then
            Grp_SelectColName.Visible = True
        End If
    End Sub
#End Region
#Region "Click On Rb_SingleWorkBook"
    ''' <summary>
    ''' The single and multiple choices both hide the same two group boxes and two labels, so
    ''' neither choice shows them again here.
    ''' </summary>
    Private Sub Rb_SingleWorkBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SingleWorkBook.Click
        If Rb_SingleWorkBook.Checked = True Then
            GroupBox2.Visible = False
            GroupBox3.Visible = False
            Label9.Visible = False
            Label10.Visible = False

        End If

    End Sub
#End Region
#Region "Click On Rb_MultipleWorkBook"
    Private Sub Rb_MultipleWorkBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_MultipleWorkBook.Click
        If Rb_MultipleWorkBook.Checked = True Then


            GroupBox2.Visible = False
            GroupBox3.Visible = False
            Label9.Visible = False
            Label10.Visible = False
        End If

    End Sub
#End Region
#Region "Click On Rb_SingleWorkBook1"
    ''' <summary>
    ''' Same pattern as Rb_SingleWorkBook_Click for GroupBox4, GroupBox5, Label13 and Label16, which
    ''' Rb_MultipleWorkBook1_Click hides too.
    ''' </summary>
    Private Sub Rb_SingleWorkBook1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SingleWorkBook1.Click
        If Rb_SingleWorkBook1.Checked = True Then
            GroupBox4.Visible = False
            GroupBox5.Visible = False
            Label13.Visible = False
            Label16.Visible = False
        End If
    End Sub
#End Region
#Region "Click On Rb_MultipleWorkBook1"
    Private Sub Rb_MultipleWorkBook1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_MultipleWorkBook1.Click
        If Rb_MultipleWorkBook1.Checked = True Then
            GroupBox4.Visible = False
            GroupBox5.Visible = False
            Label13.Visible = False
            Label16.Visible = False
        End If
    End Sub
#End Region
#Region "Click On Rb_SingleWorkBook2"
    ''' <summary>
    ''' Same pattern for GroupBox9, GroupBox10, Label21 and Label23, which
    ''' Rb_MultipleWorkBook2_Click hides too.
    ''' </summary>
    Private Sub Rb_SingleWorkBook2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SingleWorkBook2.Click
        If Rb_SingleWorkBook2.Checked = True Then
            GroupBox9.Visible = False
            GroupBox10.Visible = False
            Label21.Visible = False
            Label23.Visible = False

        End If
    End Sub
#End Region
#Region "Click On Rb_MultipleWorkBook2"
    Private Sub Rb_MultipleWorkBook2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_MultipleWorkBook2.Click
        If Rb_MultipleWorkBook2.Checked = True Then
            GroupBox9.Visible = False
            GroupBox10.Visible = False
            Label21.Visible = False
            Label23.Visible = False
        End If
    End Sub
#End Region
#Region "Click On Quick Tip Of The Day Image button"
    ''' <summary>
    ''' The Using block disposes the tip form once its modal dialog is closed.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using objTipOft As New Frm_TipOftheDay
            objTipOft.ShowDialog()
        End Using
    End Sub
#End Region


End Class
