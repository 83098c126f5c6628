Imports WINCER_PF
Imports DataTable = System.Data.DataTable
Partial Public Class Frm_ValidateGSTIN
    Private Sub Chk_TrimAndCleanColumns_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_TrimAndCleanColumns.CheckedChanged
        If Chk_TrimAndCleanColumns.Checked = True Then

            Try
                processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
                LoadGlobalVariables()
                ' A CheckVal of 1 skips the dialog; any other value counts as a pass and is reset
                ' to 0.
                If CheckVal = 1 Then
                Else
                    CheckVal = 0
                    ' Close the progress message first, because ShowDialog blocks until the dialog
                    ' is dismissed.
                    EndProgressBar()
                    Dim _FrmTrimAndClean As New Frm_TrimAndClean
                    _FrmTrimAndClean.ShowDialog()
                End If
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>Single: tells whether the typed GSTIN is valid. Multiple/Details: writes Valid/Invalid beside each row
    ''' of the column the mode's combo selects. A GSTIN is a 2-digit state code, a PAN, an entity character, 'Z' and
    ''' a check character (base-36 Luhn over the first 14).</summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If Rb_Single.Checked Then
            MsgBox(If(IsValidGSTIN(Txt_GSTINValue.Text), "Valid", "Invalid") & " GSTIN", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim Cbo As ComboBox = If(Rb_Multiple.Checked, Cbo_SelectColumn, Cbo_GSTINField)
        If Cbo.SelectedIndex <= 0 Then
            MsgBox("Please Select Column Name", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim Sht = Globals.ThisAddIn.Application.ActiveSheet
        Dim FldPos As Integer = gCFOrderFields.IndexOf(Cbo.SelectedItem.ToString()) + 1
        Dim TotUsed_Rows As Integer = Sht.UsedRange.Rows.Count
        Dim LastCol_Position As Integer = Sht.UsedRange.Columns.Count
        Sht.Cells(1, LastCol_Position + 1).Value = CheckListOfFieldName("GSTIN_Validation")
        For Rnum As Integer = 2 To TotUsed_Rows
            Sht.Cells(Rnum, LastCol_Position + 1).Value = If(IsValidGSTIN(CStr(If(Sht.Cells(Rnum, FldPos).Value, ""))), "Valid", "Invalid")
        Next
        Me.Close()
    End Sub

    Private Shared Function IsValidGSTIN(ByVal GSTIN As String) As Boolean
        GSTIN = Trim(GSTIN)
        If Not System.Text.RegularExpressions.Regex.IsMatch(GSTIN, "^[0-9]{2}[A-Z]{5}[0-9]{4}[A-Z][1-9A-Z]Z[0-9A-Z]$") Then Return False
        Const Chars As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim Sum As Integer = 0
        For i As Integer = 0 To 13
            Dim Prod As Integer = Chars.IndexOf(GSTIN(i)) * (1 + i Mod 2)
            Sum += Prod \ 36 + Prod Mod 36
        Next
        Return GSTIN(14) = Chars((36 - Sum Mod 36) Mod 36)
    End Function
End Class
