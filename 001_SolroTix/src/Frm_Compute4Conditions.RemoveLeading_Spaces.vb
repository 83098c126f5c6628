' Tidies the condition text in column Addr3, rows 2 to RowCount, of the active Excel sheet, and
' shows or hides parts of this form for the Compare and Match modes. Remove_Unwanted_Char blanks
' cells whose whole value is TRUE and turns FALSE cells into " AND ". RemoveLeading_Spaces removes
' a leading " AND " from each cell's text. Both work on Excel's Selection, so each selects the
' same Addr3 range first. Option Compare Text makes the " AND " test below case-insensitive.
Option Compare Text
Imports excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks every cell of the selection and writes its text back with any leading " AND " removed.
    ''' For example, " AND Qty&gt;5" becomes "Qty&gt;5", and "Qty&gt;5" is written back unchanged.
    ''' </summary>
    Private Sub RemoveLeading_Spaces()
        Dim c As Integer
        Dim Clm As Integer
        Dim Cll As Object
        Dim Rw As Integer
        Try
            Globals.ThisAddIn.Application.Range(Addr3 & "2:" & Addr3 & RowCount).Select()
            c = Globals.ThisAddIn.Application.Selection.Rows.Count
            Clm = Globals.ThisAddIn.Application.Selection.Columns.Count
            ' 1048576 is Excel's row limit, so a selection that spans the whole column is cut down
            ' to the used range's row count.
            If c = 1048576 Then
                c = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            End If
            Rw = Globals.ThisAddIn.Application.ActiveCell.Row
            Dim sData As String
            Dim FirstStr As String
            For i = 1 To c
                For j = 1 To Clm
                    ' When the active cell is in sheet row 1, the first selection row is skipped
                    ' by moving i to 2. Apart from that, both branches do the same work.
                    If i = 1 And Rw = 1 Then
                        i = i + 1
                        Cll = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                        Cll = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                        sData = Cll.Value
                        ' An empty cell gives Nothing, and a String compares equal to Nothing when
                        ' it is empty, so blank cells are passed over.
                        If sData = Nothing Then GoTo NextCells
                        ' Text shorter than five characters makes Substring throw, and the empty
                        ' Catch then ends the whole pass without any message.
                        FirstStr = sData.Substring(0, 5)
                        If FirstStr = " AND " Then
                            sData = sData.Remove(0, 5)
                            Cll = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Cll.Value = sData
                        Else
                            Cll = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Cll.Value = sData
                        End If
                    Else
                        Cll = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                        Cll = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                        sData = Cll.Value
                        If sData = Nothing Then GoTo NextCells
                        FirstStr = sData.Substring(0, 5)
                        If FirstStr = " AND " Then
                            sData = sData.Remove(0, 5)
                            Cll = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Cll.Value = sData
                        Else
                            Cll = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Cll.Value = sData
                        End If
                    End If
NextCells:
                Next j
            Next i
            ' Leaves the sheet with only A1 selected.
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Exit Sub
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' TRUE is blanked before FALSE becomes " AND ", and xlWhole matches only cells whose whole
    ''' value is one of these words, not case-sensitive.
    ''' </summary>
    Private Sub Remove_Unwanted_Char()
        ' Suppresses Excel's dialogs while the replacements run.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.Range(Addr3 & "2:" & Addr3 & RowCount).Select()

        Try
            Globals.ThisAddIn.Application.Selection.Replace(What:="TRUE", Replacement:="", LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Catch ex As Exception

        End Try

        ' Separate Try blocks let the FALSE replacement run even if the TRUE one fails.
        Try
            Globals.ThisAddIn.Application.Selection.Replace(What:="FALSE", Replacement:=" AND ", LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using FM As New Frm_TipOftheDay
            FM.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when a button is cleared, so each handler checks the other button
    ''' too. The fields stay shown while either Compare or Match is checked and are hidden
    ''' otherwise.
    ''' </summary>
    Private Sub Rb_Compare_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Compare.CheckedChanged
        If Rb_Compare.Checked = True Then
            Cbo_AllFlds.Visible = True
            Label6.Visible = True
            GroupBox4.Visible = True
        ElseIf Rb_Match.Checked = True Then
            Cbo_AllFlds.Visible = True
            Label6.Visible = True
            GroupBox4.Visible = True
        Else
            Cbo_AllFlds.Visible = False
            Label6.Visible = False
            GroupBox4.Visible = False
        End If
    End Sub

    Private Sub Rb_Match_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Match.CheckedChanged
        If Rb_Match.Checked = True Then
            Cbo_AllFlds.Visible = True
            Label6.Visible = True
            GroupBox4.Visible = True
        ElseIf Rb_Compare.Checked = True Then
            Cbo_AllFlds.Visible = True
            Label6.Visible = True
            GroupBox4.Visible = True
        Else
            Cbo_AllFlds.Visible = False
            Label6.Visible = False
            GroupBox4.Visible = False
        End If
    End Sub
End Class
