' Builds the character-interval table for this stratification form from a group size the user
' types, and handles the form's help, quick-tip, fill and field-selection controls. Clicking Fill
' with auto-fill selected calls FillintervalValue. That method first rebuilds the shared letter
' lists through LoadValuesToArrayList, then walks the lowercase list in fixed-size chunks and adds
' one min/max row per chunk to dgIntervals. Choosing a field to total resets DataGridView1 to a
' single row for that field. Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.Marshal
Imports System.IO.FileInfo
Imports System.Drawing.Color
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.OleDb
Imports System
Imports System.Runtime.CompilerServices
Imports System.Data.Common
Imports All_Classes

Partial Public Class FrmStatifyCharacter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds both lists from scratch on every call, so repeated fills never append duplicate
    ''' letters. Positions 0 to 25 hold a to z, which the hard-coded 25 in FillintervalValue relies
    ''' on. Any exception is swallowed.
    ''' </summary>
    Private Sub LoadValuesToArrayList()
        Try
            LAlphaLst = New ArrayList()
            UAlphaLst = New ArrayList()
            LAlphaLst.Add("a")
            LAlphaLst.Add("b")
            LAlphaLst.Add("c")
            LAlphaLst.Add("d")
            LAlphaLst.Add("e")
            LAlphaLst.Add("f")
            LAlphaLst.Add("g")
            LAlphaLst.Add("h")
            LAlphaLst.Add("i")
            LAlphaLst.Add("j")
            LAlphaLst.Add("k")
            LAlphaLst.Add("l")
            LAlphaLst.Add("m")
            LAlphaLst.Add("n")
            LAlphaLst.Add("o")
            LAlphaLst.Add("p")
            LAlphaLst.Add("q")
            LAlphaLst.Add("r")
            LAlphaLst.Add("s")
            LAlphaLst.Add("t")
            LAlphaLst.Add("u")
            LAlphaLst.Add("v")
            LAlphaLst.Add("w")
            LAlphaLst.Add("x")
            LAlphaLst.Add("y")
            LAlphaLst.Add("z")

            UAlphaLst.Add("A")
            UAlphaLst.Add("B")
            UAlphaLst.Add("C")
            UAlphaLst.Add("D")
            UAlphaLst.Add("E")
            UAlphaLst.Add("F")
            UAlphaLst.Add("G")
            UAlphaLst.Add("H")
            UAlphaLst.Add("I")
            UAlphaLst.Add("J")
            UAlphaLst.Add("K")
            UAlphaLst.Add("L")
            UAlphaLst.Add("M")
            UAlphaLst.Add("N")
            UAlphaLst.Add("O")
            UAlphaLst.Add("P")
            UAlphaLst.Add("Q")
            UAlphaLst.Add("R")
            UAlphaLst.Add("S")
            UAlphaLst.Add("T")
            UAlphaLst.Add("U")
            UAlphaLst.Add("V")
            UAlphaLst.Add("W")
            UAlphaLst.Add("X")
            UAlphaLst.Add("Y")
            UAlphaLst.Add("Z")


        Catch ex As Exception

        End Try

    End Sub

    Private Sub FillintervalValue()
        Dim Increment As Integer
        Try
            Try
                LoadValuesToArrayList()
                ' Clears earlier intervals so each fill replaces the table rather than adding to
                ' it.
                dgIntervals.Rows.Clear()
            Catch ex As Exception

            End Try
            Dim RArray As New ArrayList
            ' A string compared to Nothing with = also matches the empty string, so blank input
            ' shows the error marker and adds no rows.
            If txtResultCharStratIncrementValue.Text = Nothing Or Len(txtResultCharStratIncrementValue.Text) = 0 Then
                ErrorProvider1.SetError(txtResultCharStratIncrementValue, "Please Provide Increment Value")
                Exit Sub
            Else
                Try
                    ' Non-numeric input makes CInt throw; the rethrow reaches the outer handler,
                    ' which shows the invalid-value message.
                    Increment = CInt(txtResultCharStratIncrementValue.Text)
                    Increment = Increment - 1
                Catch ex As Exception
                    Throw
                End Try
                If (UAlphaLst.Count <> 0 Or LAlphaLst.Count <> 0) Then ' value must set earliar
                    Dim Interval As String()
                    With Me.dgIntervals
                        ' The effective stride is the typed value: the loop adds Increment, which
                        ' is one less, and the extra i = i + 1 at the end of the body makes up the
                        ' difference. For input 5 the rows are a-e, f-j, k-o, p-t, u-y and z-z.
                        ' Input 0 or a negative number gives a negative step, so the loop never
                        ' runs and no rows are added.
                        For i As Integer = 0 To 25 Step Increment
                            Dim temp_Min As String = Nothing
                            Dim temp_Max As String = Nothing

                            temp_Min = LAlphaLst(i)
                            ' The last chunk is clipped to z when it would run past index 25; for
                            ' input 30 the single row is a-z.
                            If (i + Increment <= 25) Then

                                temp_Max = LAlphaLst(i + Increment)
                                Interval = New String() {temp_Min, temp_Max}
                            Else

                                temp_Max = LAlphaLst(25)
                                Interval = New String() {temp_Min, temp_Max}
                            End If

                            .Rows.Add(Interval)
                            i = i + 1
                        Next
                    End With
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Please provide valid interval value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub txtResultCharStratMinValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResultCharStratMinValue.KeyDown
        ' Discards every key press, so the box cannot be changed by typing.
        e.SuppressKeyPress = True
    End Sub

    Private Sub txtResultCharStratMaxValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResultCharStratMaxValue.KeyDown
        e.SuppressKeyPress = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' No help is shown while Svr_sCAAT_Active is set. Otherwise the BI flag is checked before
        ' the Pro flag, and only when neither is set does TrendLineStatus choose between two
        ' topics in the general help file.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "StratifyCharacter3DReport.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Character_Stratification.html")
            Else
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Trendline_Character_Stratify.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "StratifyCharacter3DReports.html")
                End If

            End If
        End If
    End Sub

    Private Sub buttonFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonFill.Click
        Try
            ' Fill does nothing unless auto-fill is selected; FillintervalValue already reports
            ' its own errors.
            If radioAutoFill.Checked = True Then
                FillintervalValue()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once the modal dialog closes.
        Using ObjFrmQuickTip As New Frm_TipOftheDay()
            ObjFrmQuickTip.ShowDialog()
        End Using
    End Sub

    Private Sub cboCharStratFieldToTotal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCharStratFieldToTotal.SelectedIndexChanged
        Try
            DataGridView1.Rows.Clear()
            Dim temp_row As Integer = 1
            ' Rows.Add returns the new row's index, so the initial 1 is never used; after the
            ' clear this is the only row.
            temp_row = DataGridView1.Rows.Add()
            DataGridView1.Rows(temp_row).Cells(0).Value = cboCharStratFieldToTotal.SelectedItem
            ' For the newly chosen field, columns 1 and 2 start checked and columns 3 to 6 start
            ' unchecked.
            DataGridView1.Rows(temp_row).Cells(1).Value = True
            DataGridView1.Rows(temp_row).Cells(2).Value = True
            DataGridView1.Rows(temp_row).Cells(3).Value = False
            DataGridView1.Rows(temp_row).Cells(4).Value = False
            DataGridView1.Rows(temp_row).Cells(5).Value = False
            DataGridView1.Rows(temp_row).Cells(6).Value = False

        Catch ex As Exception
        End Try
    End Sub

End Class
