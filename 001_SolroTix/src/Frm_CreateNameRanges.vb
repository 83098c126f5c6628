''' <summary>
''' Dialog that adds a name for the current selection on the active sheet, using the typed text,
''' then closes; loading it sets the shared QuickTip text.
''' </summary>
Public Class Frm_CreateNameRanges
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Dim nameRangeName = Txt_namerange.Text
        ' Offset(0, 0) is the selection itself, so the named range covers exactly the selected
        ' cells.
        Globals.ThisAddIn.Application.ActiveSheet.Names.Add(Name:=nameRangeName, RefersTo:=Globals.ThisAddIn.Application.ActiveSheet.range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.Offset(0, 0)))

        Me.Close()
    End Sub


    Private Sub Frm_CreateNameRanges_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Every branch assigns the same QuickTip text, whichever select state is set.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Create Named Ranges "
        Else
            If eCAAT_TS_SelectState = True Then
                QuickTip = "Create Named Ranges "
            Else
                QuickTip = "Create Named Ranges "
            End If
        End If
    End Sub
End Class
