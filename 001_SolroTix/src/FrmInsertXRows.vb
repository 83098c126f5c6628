' Inserts a user-given number of blank rows or columns beside the active Excel cell, with
' Function_Status choosing which. Load sets the caption, label and QuickTip for that mode. OK
' validates the count, inserts with screen updating off behind a progress bar, saves the active
' workbook without prompts, and closes the form.
Option Compare Text

Public Class FrmInsertXRows

    ''' <summary>
    ''' Must be set before the form loads, because both Load and OK read it: 0 means rows and 1
    ''' means columns. With any other value, OK inserts nothing but still saves and closes.
    ''' </summary>
    Public Function_Status As Single

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

        Try
            Dim count As Integer

            ' Clears the marker from an earlier failed attempt, so a corrected retry starts
            ' without a stale error.
            ErrorProvider1.Clear()
            If TextRows.Text = Nothing Then
                ErrorProvider1.SetError(TextRows, "Please check the No of Rows")
                Exit Sub
            ElseIf Len(Trim(TextRows.Text)) = 0 Then
                ErrorProvider1.SetError(TextRows, "Please check the No of Rows")
                Exit Sub
            ElseIf CInt(TextRows.Text) = 0 Then
                ErrorProvider1.SetError(TextRows, "Please check the No of Rows")
                Exit Sub
            End If

            STartProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            If Function_Status = 0 Then 'For Inserting the rows
                ' Each pass inserts one row just below the active cell and pushes the earlier ones
                ' down, so an input of 3 leaves 3 blank rows.
                For count = 0 To CInt(TextRows.Text) - 1
                    Globals.ThisAddIn.Application.ActiveCell.Offset(1).EntireRow.Insert()
                Next
            ElseIf Function_Status = 1 Then 'For Inserting the columns
                ' The width of the block around A1 counts as columns already in use. With 250 of
                ' them, up to 6 more are accepted and 7 shows the message.
                Dim ColCount As Integer = CInt(Globals.ThisAddIn.Application.Cells(1, 1).CurrentRegion.Columns.Count)
                If CInt(TextRows.Text) + ColCount <= 256 Then
                    For count = 0 To CInt(TextRows.Text) - 1
                        Globals.ThisAddIn.Application.ActiveCell.EntireColumn.Offset(0, 1).Insert()
                    Next
                Else
                    ' In this case nothing is inserted, yet execution still falls through to the
                    ' save and the close.
                    EndProgressBar()
                    MessageBox.Show("Max. 256 column allowed, Please check your inputs", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            Globals.ThisAddIn.Application.ScreenUpdating = True

            EndProgressBar()

            ' With alerts off, Save runs without any confirmation dialog. They are switched back
            ' on straight after.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Me.Close()
        Catch ex As Exception
            ' Restores Excel's display flags, so a failure partway through does not leave the
            ' application frozen or silent.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        GC.Collect()
    End Sub

    Private Sub TextRows_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextRows.KeyPress
        ' Digits and control characters such as backspace pass; anything else typed is discarded.
        If Char.IsDigit(e.KeyChar) = False AndAlso Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub FrmInsertXRows_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Function_Status = 0 Then 'For Inserting the rows
            If eCAAT_TS_SelectState = True Then
                QuickTip = "Insert 'X' Rows "
            Else
                QuickTip = "Insert 'X' Rows "
            End If
            Me.Text = "Insert 'X' Rows"
            Label1.Text = "Enter the Number of Rows :"
        ElseIf Function_Status = 1 Then
            If eCAAT_TS_SelectState = True Then
                QuickTip = "Insert 'X' Columns"
            Else
                QuickTip = "Insert 'X' Columns"
            End If
            Me.Text = "Insert 'X' Columns"
            Label1.Text = "Enter the Number of Columns :"
        End If
    End Sub
End Class
