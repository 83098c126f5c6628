''' <summary>
''' Form that lets the user choose between an existing and a new Excel workbook and reports the
''' choice through three variables declared outside the class. Load resets them to Nothing, OK fills
''' them and closes, and Cancel closes without touching them, so a cancel leaves all three as
''' Nothing.
''' </summary>
Public Class Frm_ExcelSheet_Location

    Private Sub Frm_ExcelSheet_Location_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ExcelSheetLoc_NewWB = Nothing
        ExcelSheetLoc_WBLocation = Nothing
        ExcelSheetLoc_WBName = Nothing
    End Sub
    Private Sub Btn_SelectPath_Click(sender As System.Object, e As System.EventArgs) Handles Btn_SelectPath.Click
        Try
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        ' If neither option is checked, ExcelSheetLoc_NewWB stays Nothing, but the location and
        ' name below are still set.
        If Rb_ExistingWorkbook.Checked = True Then
            ExcelSheetLoc_NewWB = "Old_WB"
        ElseIf Rb_NewWorkbook.Checked = True Then
            ExcelSheetLoc_NewWB = "New_WB"
        End If
        ' A path of C:\Data becomes C:\Data\, and an empty box gives just \.
        ExcelSheetLoc_WBLocation = Txt_ExistingLocation.Text + "\"
        ' Report becomes Report.xlsx, and the extension is added even if the user already typed
        ' it.
        ExcelSheetLoc_WBName = Txt_TempName.Text + ".xlsx"
        Me.Close()
    End Sub
    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub Rb_NewWorkbook_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        Try
            ' The path and name controls show only while New workbook is checked, but OK reads
            ' them for either choice.
            If Rb_NewWorkbook.Checked = True Then
                Label5.Visible = True
                Txt_TempName.Visible = True
                Txt_ExistingLocation.Visible = True
                Btn_SelectPath.Visible = True
            Else
                Label5.Visible = False
                Txt_TempName.Visible = False
                Txt_ExistingLocation.Visible = False
                Btn_SelectPath.Visible = False
            End If
        Catch ex As Exception

        End Try
       
    End Sub

End Class
