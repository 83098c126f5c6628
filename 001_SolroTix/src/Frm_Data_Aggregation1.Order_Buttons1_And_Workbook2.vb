' Form code that reorders two worksheet check lists, the primary list and secondary list 1, with
' move-to-top, up, down and move-to-bottom buttons, and keeps each moved item's check mark. It
' also drives the secondary workbook step for the list-2 page. Choosing the
' aggregate-two-workbooks option asks for a folder and stores its path in xDirect. It then fills
' Cbo_Sec_Workbook2 with the file names Dir returns there, leaving out the active workbook, behind
' a placeholder entry. Picking a file opens it in Excel from xDirect, adds each sheet to
' Chk_Sec_ListofWorkSheet2 with the file name as a suffix, and closes it, so the folder must be
' chosen first. Option Compare Text makes the = and <> string tests here case-insensitive.
Option Compare Text
Option Strict Off
Imports System.Globalization.CultureInfo
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Linq
Imports System.Runtime.InteropServices

Partial Public Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserting the copy at 0 pushes the original down one place and the selection follows it, so
    ''' RemoveAt(SelectedIndex) drops the original rather than a neighbour. For example, A,B,C with
    ''' C selected becomes C,A,B,C and then C,A,B. Any exception, such as from an empty list or no
    ''' selection, is swallowed and the list is left unchanged.
    ''' </summary>
    Private Sub Btn_FullUp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FullUp1.Click
        Try
            If (CStr(Chk_ListofWorkSheet1.SelectedItem) = Chk_ListofWorkSheet1.Items(0)) Then
                Return
            Else
                Dim xChecked As Boolean = Chk_ListofWorkSheet1.GetItemChecked(Chk_ListofWorkSheet1.SelectedIndex)
                Chk_ListofWorkSheet1.Items.Insert(0, Chk_ListofWorkSheet1.Items(Chk_ListofWorkSheet1.SelectedIndex))
                Chk_ListofWorkSheet1.Items.RemoveAt(Chk_ListofWorkSheet1.SelectedIndex)
                ' Insert adds the copy unchecked, so the moved sheet is given its earlier state.
                Chk_ListofWorkSheet1.SetItemChecked(0, xChecked)
                Chk_ListofWorkSheet1.SelectedIndex = 0
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected item up one place. The selection stays on the moved item while its
    ''' neighbour above is removed, so repeated clicks keep moving the same sheet up.
    ''' </summary>
    Private Sub Btn_Up1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Up1.Click
        Try
            If (CStr(Chk_ListofWorkSheet1.SelectedItem) = Chk_ListofWorkSheet1.Items(0)) Then
                Return
            Else
                ' Swaps the selected item with the one above it by copying that neighbour below
                ' the selection and then removing its old entry. A,B,C with C selected becomes
                ' A,C,B. The copied neighbour keeps its checked state.
                Chk_ListofWorkSheet1.Items.Insert(Chk_ListofWorkSheet1.SelectedIndex + 1, Chk_ListofWorkSheet1.Items(Chk_ListofWorkSheet1.SelectedIndex - 1))
                Chk_ListofWorkSheet1.SetItemChecked(Chk_ListofWorkSheet1.SelectedIndex + 1, Chk_ListofWorkSheet1.GetItemChecked(Chk_ListofWorkSheet1.SelectedIndex - 1))
                Chk_ListofWorkSheet1.Items.RemoveAt(Chk_ListofWorkSheet1.SelectedIndex - 1)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected item down one place by copying the item below it to a place above the
    ''' selection and then removing that item's old entry.
    ''' </summary>
    Private Sub Btn_Down1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Down1.Click
        Try
            Dim xCount As Integer
            xCount = Chk_ListofWorkSheet1.Items.Count - 1
            If (CStr(Chk_ListofWorkSheet1.SelectedItem) = Chk_ListofWorkSheet1.Items(xCount)) Then
                Return
            Else
                ' The state is read before the copy is made because Insert adds the copy
                ' unchecked.
                Dim xChecked As Boolean = Chk_ListofWorkSheet1.GetItemChecked(Chk_ListofWorkSheet1.SelectedIndex + 1)
                Chk_ListofWorkSheet1.Items.Insert(Chk_ListofWorkSheet1.SelectedIndex, Chk_ListofWorkSheet1.Items(Chk_ListofWorkSheet1.SelectedIndex + 1))
                Chk_ListofWorkSheet1.Items.RemoveAt(Chk_ListofWorkSheet1.SelectedIndex + 1)
                ' The copy went in above the selection, which moved it one place lower, so
                ' SelectedIndex - 1 is the copy's index. For example, A,B,C with A selected
                ' becomes B,A,B,C and then B,A,C, with A at 1 and B at 0 given back its old check.
                Chk_ListofWorkSheet1.SetItemChecked(Chk_ListofWorkSheet1.SelectedIndex - 1, xChecked)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected item to the bottom and selects it there.
    ''' </summary>
    Private Sub Btn_FullDown1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FullDown1.Click
        Try
            Dim xCount As Integer
            xCount = Chk_ListofWorkSheet1.Items.Count - 1
            If (CStr(Chk_ListofWorkSheet1.SelectedItem) = Chk_ListofWorkSheet1.Items(xCount)) Then
                Return
            Else
                Dim xChecked As Boolean = Chk_ListofWorkSheet1.GetItemChecked(Chk_ListofWorkSheet1.SelectedIndex)
                ' Appending after the last item leaves the selection's index unchanged, so the
                ' next line removes the original and the copy ends at xCount. For example, A,B,C
                ' with A selected becomes A,B,C,A and then B,C,A.
                Chk_ListofWorkSheet1.Items.Insert(xCount + 1, Chk_ListofWorkSheet1.Items(Chk_ListofWorkSheet1.SelectedIndex))
                Chk_ListofWorkSheet1.Items.RemoveAt(Chk_ListofWorkSheet1.SelectedIndex)
                Chk_ListofWorkSheet1.SetItemChecked(xCount, xChecked)
                Chk_ListofWorkSheet1.SelectedIndex = xCount
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same copy-then-remove move to the top as Btn_FullUp1_Click, applied to
    ''' Chk_Sec_ListofWorkSheet1.
    ''' </summary>
    Private Sub Btn_Sec_FullUp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Sec_FullUp1.Click
        Try
            If (CStr(Chk_Sec_ListofWorkSheet1.SelectedItem) = Chk_Sec_ListofWorkSheet1.Items(0)) Then
                Return
            Else
                Dim xChecked As Boolean = Chk_Sec_ListofWorkSheet1.GetItemChecked(Chk_Sec_ListofWorkSheet1.SelectedIndex)
                Chk_Sec_ListofWorkSheet1.Items.Insert(0, Chk_Sec_ListofWorkSheet1.Items(Chk_Sec_ListofWorkSheet1.SelectedIndex))
                Chk_Sec_ListofWorkSheet1.Items.RemoveAt(Chk_Sec_ListofWorkSheet1.SelectedIndex)
                Chk_Sec_ListofWorkSheet1.SetItemChecked(0, xChecked)
                Chk_Sec_ListofWorkSheet1.SelectedIndex = 0
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same one-place move up as Btn_Up1_Click, applied to Chk_Sec_ListofWorkSheet1.
    ''' </summary>
    Private Sub Btn_Sec_Up1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Sec_Up1.Click
        Try
            If (CStr(Chk_Sec_ListofWorkSheet1.SelectedItem) = Chk_Sec_ListofWorkSheet1.Items(0)) Then
                Return
            Else
                Chk_Sec_ListofWorkSheet1.Items.Insert(Chk_Sec_ListofWorkSheet1.SelectedIndex + 1, Chk_Sec_ListofWorkSheet1.Items(Chk_Sec_ListofWorkSheet1.SelectedIndex - 1))
                Chk_Sec_ListofWorkSheet1.SetItemChecked(Chk_Sec_ListofWorkSheet1.SelectedIndex + 1, Chk_Sec_ListofWorkSheet1.GetItemChecked(Chk_Sec_ListofWorkSheet1.SelectedIndex - 1))
                Chk_Sec_ListofWorkSheet1.Items.RemoveAt(Chk_Sec_ListofWorkSheet1.SelectedIndex - 1)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same one-place move down as Btn_Down1_Click, applied to Chk_Sec_ListofWorkSheet1.
    ''' </summary>
    Private Sub Btn_Sec_Down1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Sec_Down1.Click
        Try
            Dim xCount As Integer
            xCount = Chk_Sec_ListofWorkSheet1.Items.Count - 1
            If (CStr(Chk_Sec_ListofWorkSheet1.SelectedItem) = Chk_Sec_ListofWorkSheet1.Items(xCount)) Then
                Return
            Else
                Dim xChecked As Boolean = Chk_Sec_ListofWorkSheet1.GetItemChecked(Chk_Sec_ListofWorkSheet1.SelectedIndex + 1)
                Chk_Sec_ListofWorkSheet1.Items.Insert(Chk_Sec_ListofWorkSheet1.SelectedIndex, Chk_Sec_ListofWorkSheet1.Items(Chk_Sec_ListofWorkSheet1.SelectedIndex + 1))
                Chk_Sec_ListofWorkSheet1.Items.RemoveAt(Chk_Sec_ListofWorkSheet1.SelectedIndex + 1)
                Chk_Sec_ListofWorkSheet1.SetItemChecked(Chk_Sec_ListofWorkSheet1.SelectedIndex - 1, xChecked)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same move to the bottom as Btn_FullDown1_Click, applied to Chk_Sec_ListofWorkSheet1.
    ''' </summary>
    Private Sub Btn_Sec_FullDown1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Sec_FullDown1.Click
        Try
            Dim xCount As Integer
            xCount = Chk_Sec_ListofWorkSheet1.Items.Count - 1
            If (CStr(Chk_Sec_ListofWorkSheet1.SelectedItem) = Chk_Sec_ListofWorkSheet1.Items(xCount)) Then
                Return
            Else
                Dim xChecked As Boolean = Chk_Sec_ListofWorkSheet1.GetItemChecked(Chk_Sec_ListofWorkSheet1.SelectedIndex)
                Chk_Sec_ListofWorkSheet1.Items.Insert(xCount + 1, Chk_Sec_ListofWorkSheet1.Items(Chk_Sec_ListofWorkSheet1.SelectedIndex))
                Chk_Sec_ListofWorkSheet1.Items.RemoveAt(Chk_Sec_ListofWorkSheet1.SelectedIndex)
                Chk_Sec_ListofWorkSheet1.SetItemChecked(xCount, xChecked)
                Chk_Sec_ListofWorkSheet1.SelectedIndex = xCount
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Removes every entry from Chk_Sec_ListofWorkSheet1, checked or not. A failure is ignored.
    ''' </summary>
    Private Sub Btn_CellCon_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CellCon_Clear.Click
        Try
            Chk_Sec_ListofWorkSheet1.Items.Clear()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hands Chk_ListofWorkSheet2 to GlobalVariable1.SelectAll when ticked and to UnSelectAll when
    ''' cleared. The ElseIf test is always true once the first test fails.
    ''' </summary>
    Private Sub Chk_SelectAll2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll2.CheckedChanged
        If Chk_SelectAll2.Checked = True Then
            GlobalVariable1.SelectAll(Me.Chk_ListofWorkSheet2)
        ElseIf Chk_SelectAll2.Checked = False Then
            GlobalVariable1.UnSelectAll(Me.Chk_ListofWorkSheet2)
        End If
    End Sub

    ''' <summary>
    ''' Runs on Click, so each click while the option is checked asks for a folder again and
    ''' rebuilds the combo. Clearing the option hides the secondary controls.
    ''' </summary>
    Private Sub Rb_Aggregate2Workbooks2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Aggregate2Workbooks2.Click
        If Me.Rb_Aggregate2Workbooks2.Checked = True Then
            Me.GroupBox9.Visible = True
            Me.GroupBox10.Visible = True
            Me.Label21.Visible = True
            Me.Label23.Visible = True

            ' The active workbook's name is kept in Cp so that file is not offered as the
            ' secondary workbook.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Try
                Me.Cbo_Sec_Workbook2.Items.Clear()
                ' The placeholder is added before the dialog, so it sits at index 0 on every later
                ' path, and the selection handler treats it as no file.
                Me.Cbo_Sec_Workbook2.Items.Add("-Select Secondary Workbook-")
                Dim fd As New FolderBrowserDialog()
                Dim multiFile As Boolean = Not fd.ShowNewFolderButton
                ' Cancelling ends the progress bar through GlobalVariable1 and returns, leaving
                ' only the unselected placeholder.
                If (fd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    If (fd.SelectedPath.Count() = 0) Then
                    Else
                        xDirect = fd.SelectedPath + "\"
                        ' Dir with a folder path ending in a backslash returns the first file name
                        ' there, and each later Dir() call returns the next until an empty string.
                        ' The trailing backslash also lets xDirect be joined straight to a file
                        ' name later.
                        xFname = Dir(xDirect)
                        ' A name equal to Cp, ignoring case, is never added, and the Remove call
                        ' finds nothing to remove.
                        If CStr(Cp) = xFname Then
                            Me.Cbo_Sec_Workbook2.Items.Remove(xFname)
                        ElseIf xFname <> "" Then
                            Me.Cbo_Sec_Workbook2.Items.Add(xFname)
                        End If

                        While (xFname <> "")
                            xFname = Dir()
                            If CStr(Cp) = xFname Then
                                Me.Cbo_Sec_Workbook2.Items.Remove(xFname)
                            ElseIf xFname <> "" Then
                                Me.Cbo_Sec_Workbook2.Items.Add(xFname)
                            End If
                        End While
                        ' Moving from -1 to 0 fires Cbo_Sec_Workbook2_SelectedIndexChanged, which
                        ' returns at the placeholder without opening anything.
                        Me.Cbo_Sec_Workbook2.SelectedIndex = 0
                    End If
                Else
                    GlobalVariable1.EndProgressBar()
                    Return
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            ' Also runs after a caught error, so the placeholder is shown even if listing stopped
            ' part-way.
            Me.Cbo_Sec_Workbook2.SelectedIndex = 0
        Else
            Me.GroupBox9.Visible = False
            Me.GroupBox10.Visible = False
            Me.Label21.Visible = False
            Me.Label23.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Uses xDirect from the folder step; the selected file name is joined to it to open the
    ''' workbook.
    ''' </summary>
    Private Sub Cbo_Sec_Workbook2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_Sec_Workbook2.SelectedIndexChanged
        Try
            ' Records the selected text in ColName once, the placeholder included. A missing
            ' selection throws here and is ignored.
            If Not ColName.Contains(CStr(Me.Cbo_Sec_Workbook2.SelectedItem.ToString)) Then ColName.Add(CStr(Me.Cbo_Sec_Workbook2.SelectedItem.ToString))
        Catch ex As Exception

        End Try

        Try
            ActiveSheetName = CStr(Me.Cbo_Sec_Workbook2.SelectedItem.ToString)
            If ActiveSheetName = "-Select Secondary Workbook-" Then
                Return
            Else
                ' The sheet loop below reads ActiveWorkbook, relying on the file just opened
                ' becoming active.
                Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Dim SheetCountA As Integer
                SheetCountA = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                ' Excel's Sheets collection is 1-based. Each entry is the sheet name, "_" and the
                ' file name, so sheet Data in Q1.xlsx becomes Data_Q1.xlsx and same-named sheets
                ' from different files stay apart. The Contains test stops a file chosen again
                ' from adding duplicates.
                For i As Integer = 1 To SheetCountA
                    SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(i).Name
                    SheetName = SheetName & "_" & ActiveSheetName
                    If Not Chk_Sec_ListofWorkSheet2.Items.Contains(SheetName) Then Chk_Sec_ListofWorkSheet2.Items.Add(SheetName)
                Next

                'Close Secondary Workbook.
                Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
                Globals.ThisAddIn.Application.ScreenUpdating = True

            End If
        Catch ex As Exception
            ' Screen updating is restored here as well, since an error after it was switched off
            ' would otherwise leave it off.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Chk_SelectAll2_CheckedChanged, for Chk_Sec_ListofWorkSheet2.
    ''' </summary>
    Private Sub Chk_Sec_SelectAll2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Sec_SelectAll2.CheckedChanged
        If Chk_Sec_SelectAll2.Checked = True Then
            GlobalVariable1.SelectAll(Me.Chk_Sec_ListofWorkSheet2)
        ElseIf Chk_Sec_SelectAll2.Checked = False Then
            GlobalVariable1.UnSelectAll(Me.Chk_Sec_ListofWorkSheet2)
        End If
    End Sub

End Class
