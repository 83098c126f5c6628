' Combines a worksheet's separate debit and credit columns into one signed amount column, driven
' by this dialog. StartingRangeData lets the user pick a range through Excel's input box and turns
' off alerts and screen updating, and the cancel button turns them back on.
' Combine_Multiple_Column finds both columns by their row-1 headers, writes a new header and one
' combined value per row just past the used range, then saves the workbook and closes the form.
' Option Compare Text makes the InStr tests in the character filters below ignore case.
Option Compare Text

Imports System.Reflection
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Partial Public Class Frm_DebitCreditColumns
    Inherits System.Windows.Forms.Form

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        ' The flag is set as the string "False", not a Boolean, before the form closes.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        ' Restores the alerts and screen updating that StartingRangeData switched off, so Excel is
        ' usable again after the dialog goes away.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Exit Sub
    End Sub

    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        ' Help opens only when Svr_sCAAT_Active is False. eCAAT_BI_SelectState then picks which
        ' help file holds the DebitCreditColumns topic.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "DebitCreditColumns.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "DebitCreditColumns.html")
            End If
        End If
    End Sub

    Private Sub Rb_Symbol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Symbol.CheckedChanged
        ' Only the newly checked button acts, so each group box is shown only while its option is
        ' selected.
        If Rb_Symbol.Checked = True Then
            GroupBox1.Visible = True
            GroupBox2.Visible = False
        End If
    End Sub

    Private Sub Rb_NumberFormat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NumberFormat.CheckedChanged
        If Rb_NumberFormat.Checked = True Then
            GroupBox1.Visible = False
            GroupBox2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps only letters, colons and spaces, each in its original case, and drops digits and other
    ''' punctuation: "A1: b2" gives "A: b". An empty input skips the loop and returns Nothing.
    ''' </summary>
    Public Shared Function REMOVEALPHA(ByVal text As String) As String
        Dim strcount As Integer
        Dim bump As Integer
        Dim newstr As String
        Dim OK As String
        newstr = Nothing
        OK = "abcdefghijklmnopqrstuvwxyz: "
        strcount = Len(text)
        For bump = 1 To strcount
            If InStr(OK, LCase(Mid(text, bump, 1))) Then
                newstr = newstr & Mid(text, bump, 1)
            End If
        Next bump
        Return newstr

    End Function

    Private Sub StartingRangeData()
        Dim Range1 As Excel.Range = Nothing

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
            ' Type 8 makes the input box return a range reference. On cancel it returns False, the
            ' cast throws, the empty Catch swallows it, and Range1 stays Nothing.
            Range1 = CType(Globals.ThisAddIn.Application.InputBox("Please select the range to combine multiple debit & credit into single column.", "Specify Range", Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, 8), Excel.Range)

        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.DisplayAlerts = True
        If (Range1 Is Nothing) Then
            Exit Sub
        End If
        ' Dropping "$" shows a relative address, so "$A$1:$C$10" is shown as "A1:C10".
        txt_selectRange.Text = Range1.Address(Missing.Value, Missing.Value, Excel.XlReferenceStyle.xlA1, Missing.Value, Missing.Value).Replace("$", "")
        ' These stay off after the method returns and are restored only by the cancel handler.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

    End Sub

    Private Sub Combine_Multiple_Column()

        ' Row and column counts of the used range serve as the last row and column index in this
        ' method.
        row1 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        column1 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count

        If Rb_minusdebit1.Checked = True Then
            MinusCol1 = column1 - 1
        ElseIf Rb_minuscredit1.Checked = True Then
            MinusCol1 = column1
        End If
        If MinusCol1 = column1 Then
            OtherCol1 = column1 - 1

        Else
            OtherCol1 = column1
        End If

        Try
            Dim titleDR_CR As String
            titleDR_CR = debitCol1 & "_" & creditCol1
            ' The header joins both names with an underscore, so "Debit" and "Credit" give
            ' "Debit_Credit".
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, column1 + 1).value = titleDR_CR

            ' Counted again after the header write, so the used range now includes the new column
            ' and totalCol1 is normally column1 + 1.
            totalCol1 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
            For i As Integer = 1 To column1 'find debit column no.
                ' The header match ignores case. An empty header cell is read as an empty string.
                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(debitCol1) Then
                    d_n1 = i
                    Exit For
                End If
            Next

            For j As Integer = 1 To column1
                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, j).value)) = LCase(creditCol1) Then ' find credit column no.
                    c_n1 = j
                    Exit For
                End If
            Next
            ' These are Double, so fractions are kept. A blank cell reads as 0, and this is what
            ' the blank tests below rely on.
            Dim doubl As Double, cr As Double, DR_CR As Double
            ' Row 1 holds headers, so data starts at row 2.
            For i_n As Long = 2 To row1

                Try
                    ' Assigning a non-numeric cell to a Double throws, and the inner Catch skips
                    ' just that row and leaves its output cell unwritten.
                    doubl = Globals.ThisAddIn.Application.Cells(i_n, d_n1).value 'value of debit column data
                    cr = Globals.ThisAddIn.Application.Cells(i_n, c_n1).value 'value of credit colimn data
                    If Rb_minusdebit1.Checked = True Then
                        If doubl <> 0 And cr <> 0 Then ' debit & credit both values are there
                            ' With debit 100 and credit 40, this writes -60.
                            DR_CR = cr - doubl
                            Globals.ThisAddIn.Application.Cells(i_n, totalCol1).value = DR_CR
                        ElseIf doubl = 0 Then ' debit- balnk & credit value
                            Globals.ThisAddIn.Application.Cells(i_n, totalCol1).value = cr
                        Else '  debit-value & credit - Blank
                            If doubl < 0 Then
                                Globals.ThisAddIn.Application.Cells(i_n, totalCol1).value = doubl
                            Else
                                ' A positive debit with no credit is written as the text "-" and
                                ' the number, so 100 becomes "-100".
                                Globals.ThisAddIn.Application.Cells(i_n, totalCol1).value = "-" & doubl
                            End If
                        End If
                    ElseIf Rb_minuscredit1.Checked = True Then
                        If cr <> 0 And doubl <> 0 Then ' debit--value & credit--value
                            ' The mirror case: with debit 100 and credit 40, this writes 60.
                            DR_CR = doubl - cr
                            Globals.ThisAddIn.Application.Cells(i_n, totalCol1).value = DR_CR
                        ElseIf cr = 0 Then '       debit--value & credit--Blank
                            Globals.ThisAddIn.Application.Cells(i_n, totalCol1).value = doubl
                        Else '      debit--Blank & credit--value
                            If cr < 0 Then
                                Globals.ThisAddIn.Application.Cells(i_n, totalCol1).value = cr
                            Else
                                Globals.ThisAddIn.Application.Cells(i_n, totalCol1).value = "-" & cr
                            End If
                        End If
                    End If

                Catch

                End Try

            Next

            ' The workbook is saved straight away, without asking the user first.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Me.Close()

        Catch ex As Exception

        End Try
        Me.Close()
        Exit Sub
    End Sub

    Private Sub Chk_Rep_DrCr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Rep_DrCr.CheckedChanged
        Try
            ' The list is rebuilt on both check and uncheck. If gCFAllFields is empty, setting
            ' SelectedIndex to 0 throws and the empty Catch hides it.
            cmb_AmountColumn.Items.Clear()

            For i As Integer = 0 To gCFAllFields.Count - 1
                cmb_AmountColumn.Items.Add(gCFAllFields(i))
            Next
            cmb_AmountColumn.SelectedIndex = 0
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Keeps only the digits 0 to 9, so "AB12-3" gives "123". An empty input returns Nothing.
    ''' </summary>
    Private Function REMOVENUMERIC(ByVal text As String) As String
        Dim strcount As Integer
        Dim bump As Integer
        Dim newstr As String
        Dim OK As String
        newstr = Nothing
        OK = "1234567890"
        strcount = Len(text)
        For bump = 1 To strcount
            If InStr(OK, LCase(Mid(text, bump, 1))) Then
                newstr = newstr & Mid(text, bump, 1)
            End If
        Next bump
        Return newstr

    End Function

    Private Sub Chk_Rep_DrCr1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Rep_DrCr1.CheckedChanged
        Try
            ' Both combos are filled from the same field list, so either column can be picked as
            ' debit or credit.
            cmb_DebitColumn.Items.Clear()
            cmb_CreditColumn.Items.Clear()
            For i As Integer = 0 To gCFAllFields.Count - 1
                cmb_DebitColumn.Items.Add(gCFAllFields(i))
                cmb_CreditColumn.Items.Add(gCFAllFields(i))
            Next
            cmb_DebitColumn.SelectedIndex = 0
            cmb_CreditColumn.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub

    Private Sub EmpCol()

        Try

            Dim i As Long
            ' Walking from the last column down to column 1 means a deletion shifts only columns
            ' already checked, so none is skipped.
            For i = CLng(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count) To 1 Step -1
                ' The double negative reads as "CountA equals 0", so only columns with no
                ' non-empty cells are candidates for deletion.
                If Not Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) <> 0 Then
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value IsNot System.DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                    End If

                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form opens modally and is disposed when the Using block ends after it closes.
        Using TipOfOddayFrm As New Frm_TipOftheDay
            TipOfOddayFrm.ShowDialog()
        End Using
    End Sub


End Class
