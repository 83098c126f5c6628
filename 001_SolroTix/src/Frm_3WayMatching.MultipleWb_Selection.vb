' Fills two sheet pickers from workbooks chosen in two lists. Picking a name in Chk_MultipleWb or
' Chk_MultipleWb1 records it in AryLstWbName and makes that workbook active: the workbook named Cp
' is activated, and any other name is opened from xDirect. The handler then loads every sheet name
' except AVSheet into Cbo_SecSht or Cbo_3WaySht, and closes the workbook again if it opened it.
' Option Compare Text makes the name comparisons here ignore case.
Option Compare Text

Partial Public Class Frm_3WayMatching
    Inherits System.Windows.Forms.Form

    Private Sub Chk_MultipleWb_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Chk_MultipleWb.SelectedIndexChanged
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' A failure here is swallowed so the refresh below still runs. No check for an
            ' existing entry is made, so selecting the same name twice adds it twice.
            AryLstWbName.Add(Chk_MultipleWb.SelectedItem.ToString)
        Catch ex As Exception
        End Try
        Try
            Cbo_SecSht.Items.Clear()
            ' The placeholder sits at index 0 and is reselected after loading, so real sheet names
            ' start at index 1.
            Cbo_SecSht.Items.Add("--Please select worksheet--")
            ActiveSheetName = Chk_MultipleWb.SelectedItem.ToString()
            ' This ignores case, so "BOOK1.XLSX" matches "Book1.xlsx" and that workbook is only
            ' activated, not reopened.
            If ActiveSheetName = Cp Then
                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
            Else
                ' The path is built by plain concatenation, so xDirect has to carry its own
                ' trailing separator.
                Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
            End If
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim WS_Count As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count

            ' Excel sheet indexes start at 1. With three sheets where the second is AVSheet, the
            ' list becomes: placeholder, sheet 1, sheet 3.
            For i As Integer = 1 To WS_Count
                SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name
                If SheetName = AVSheet Then
                    Continue For
                End If
                Cbo_SecSht.Items.Add(SheetName)

            Next
            Cbo_SecSht.SelectedIndex = 0
            Globals.ThisAddIn.Application.DisplayAlerts = False
            If ActiveSheetName = Cp Then
            Else
                ' Alerts are off, so closing raises no save prompt. The Cp workbook is left open.
                Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
            End If
            Globals.ThisAddIn.Application.DisplayAlerts = True


        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as the handler above, but driven by Chk_MultipleWb1 and filling Cbo_3WaySht.
    ''' </summary>
    Private Sub Chk_MultipleWb1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Chk_MultipleWb1.SelectedIndexChanged
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            AryLstWbName.Add(Chk_MultipleWb1.SelectedItem.ToString)
        Catch ex As Exception
        End Try
        Try
            Cbo_3WaySht.Items.Clear()
            Cbo_3WaySht.Items.Add("--Please select worksheet--")
            ActiveSheetName = Chk_MultipleWb1.SelectedItem.ToString()
            If ActiveSheetName = Cp Then
                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
            Else
                Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
            End If
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim WS_Count As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            For i As Integer = 1 To WS_Count
                SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name
                If SheetName = AVSheet Then
                    Continue For
                End If
                Cbo_3WaySht.Items.Add(SheetName)
            Next
            Cbo_3WaySht.SelectedIndex = 0
            Globals.ThisAddIn.Application.DisplayAlerts = False
            If ActiveSheetName = Cp Then
            Else
                Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
            End If
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try

    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using FrmTip As New Frm_TipOftheDay()
            FrmTip.ShowDialog()
        End Using
    End Sub

    Private Sub Cbo_SecSht_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Cbo_SecSht.KeyDown
        ' Any key press closes the open drop-down list.
        Cbo_SecSht.DroppedDown = False
    End Sub

    Private Sub Cbo_3WaySht_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Cbo_3WaySht.KeyDown
        Cbo_3WaySht.DroppedDown = False
    End Sub
End Class
