' Runs parts of a worksheet form in an Excel add-in. It builds a trendline from two chosen
' columns, merges a debit and a credit column into one signed column, and reacts to option clicks.
' The trendline path either groups through PerformGroupBy or reads the chosen columns from the
' saved workbook over OLE DB and passes the table to addTrendlineNewlogic and AdditionalOptions.
' The combine path edits the active sheet through the add-in's Application object, saves the
' workbook and closes the form. Option Compare Text makes the string = and <> comparisons in this
' file ignore case.
Option Compare Text
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports WINCER_PF

Partial Public Class Frm_TransposeSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The work sits between StartPrB and EndPrb, and the outer Try swallows any exception, so the
    ''' caller gets no sign of failure.
    ''' </summary>
    Public Sub TCAAT_TrendLine()
        Try
            StartPrB()

            ' The flag is compared as text, so under Option Compare Text "true" or "TRUE" also
            ' takes the grouping path.
            If TCAAT_Trendline_Cond = "True" Then
                PerformGroupBy()
                EndPrb()


            Else
                processThread.Show("Adding Trendline...Please wait.")
                Try
                    Dim conn As New OleDb.OleDbConnection
                    Dim dt As New DataTable

                    ' Reads the workbook file at path s, not the live sheet, so only saved data is
                    ' seen; HDR=YES makes the first row supply the column names used in the query.
                    conn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    conn.Open()
                    Dim st As String

                    ' Only the base and transpose columns are selected, in that order, so
                    ' addTrendlineNewlogic gets a two-column table.
                    st = "Select " & cb_BaseColumn.SelectedItem.ToString() & "," & cb_TransposeColumn.SelectedItem.ToString() & " from [" & tabname & "]"
                    Dim da As New OleDb.OleDbDataAdapter(st, conn)
                    da.Fill(dt)
                    conn.Close()
                    addTrendlineNewlogic(dt)
                    If rb_Chart.Checked = True Then
                        AdditionalOptions()
                    Else
                        AdditionalOptions()

                    End If

                Catch ex As Exception

                End Try

                EndPrb()

            End If
            EndPrb()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds one column after the used range, headed by the name CheckListOfFieldName("DR_CR")
    ''' returns, and fills rows 2 onward with a signed amount from the chosen debit and credit
    ''' columns; the radio buttons decide which side is negated.
    ''' </summary>
    Private Sub Combine_Columns()
        ' If both boxes name the same column, this restores screen updating and the cursor, shows
        ' the error beside the debit box and leaves the form open.
        If cmb_DebitColumn.SelectedItem.ToString() = cmb_CreditColumn.SelectedItem.ToString() Then
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            ErrorProvider1.SetError(cmb_DebitColumn, "Both the Selected Debit and Credit column is Same")
            Exit Sub
        Else

            If Rb_minusdebit.Checked = True Then
                MinusCol = column - 1
            ElseIf Rb_minuscredit.Checked = True Then
                MinusCol = column

            End If
            If MinusCol = column Then
                OtherCol = column - 1
            Else
                OtherCol = column
            End If


            ' row and column are read before the header is written, so column + 1 is the first
            ' free column when the used range starts in column A.
            row = CLng(Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count)
            column = CInt(Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count)
            Try
                FldName = CheckListOfFieldName("DR_CR")
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, column + 1).value = FldName

                ' The width is read again after the header is written, so totalCol covers the new
                ' column; a used range of 6 columns starting at A gives 7.
                totalCol = CInt(Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count)
                debitCol = cmb_DebitColumn.SelectedItem.ToString
                creditCol = cmb_CreditColumn.SelectedItem.ToString

                ' Header matching ignores case and stops at the first hit, so when headers repeat
                ' the leftmost one is used.
                For i As Integer = 1 To column
                    If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).value.ToString()) = LCase(debitCol) Then
                        d_n = i
                        Exit For

                    End If
                Next
                For j As Integer = 1 To column

                    If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).value.ToString()) = LCase(creditCol) Then
                        c_n = j
                        Exit For

                    End If
                Next


                For i As Long = 2 To row

                    ' CDbl turns an empty cell into 0 and keeps fractions such as cents.
                    Dim debit As Double = CDbl(Globals.ThisAddIn.Application.Cells(i, d_n).value)
                    ' If CDbl cannot convert a cell, it throws here, outside the per-row Try. The
                    ' outer Catch then ends the loop and shows the message, and rows already
                    ' written stay on the sheet.
                    Dim kredit As Double = CDbl(Globals.ThisAddIn.Application.Cells(i, c_n).value)
                    ' An error while writing one row is swallowed, so the remaining rows are still
                    ' processed.
                    Try
                        If Rb_minusdebit.Checked = True Then


                            ' When both sides are nonzero the result is the difference. For
                            ' example, debit 500 and credit 200 give -300.
                            If debit <> 0 And kredit <> 0 Then
                                Dim res As Double = kredit - debit

                                Globals.ThisAddIn.Application.Cells(i, totalCol).value = res

                            ElseIf debit = 0 Then
                                ' With no debit, credit is copied as is: debit 0 and credit 200
                                ' give 200, and both zero give 0.
                                Globals.ThisAddIn.Application.Cells(i, totalCol).value = kredit

                            Else
                                ' With only a debit, a negative debit stays numeric, for example
                                ' -40. A positive one is written as the string "-" plus the
                                ' number, so debit 250 gives "-250".
                                If debit < 0 Then
                                    Globals.ThisAddIn.Application.Cells(i, totalCol).value = debit
                                Else
                                    Globals.ThisAddIn.Application.Cells(i, totalCol).value = "-" & CStr(debit)
                                End If

                            End If


                        ElseIf Rb_minuscredit.Checked = True Then

                            ' This mirrors the debit branch with the roles swapped. For example,
                            ' credit 500 and debit 200 give -300.
                            If kredit <> 0 And debit <> 0 Then
                                Dim res As Double = debit - kredit

                                Globals.ThisAddIn.Application.Cells(i, totalCol).value = res
                            ElseIf kredit = 0 Then
                                ' With no credit, debit is copied as is: credit 0 and debit 200
                                ' give 200.
                                Globals.ThisAddIn.Application.Cells(i, totalCol).value = debit


                            Else
                                ' With only a credit, a negative credit stays numeric. A positive
                                ' one becomes a string, so credit 80 gives "-80".
                                If kredit < 0 Then
                                    Globals.ThisAddIn.Application.Cells(i, totalCol).value = kredit
                                Else
                                    Globals.ThisAddIn.Application.Cells(i, totalCol).value = "-" & CStr(kredit)
                                End If

                            End If
                        End If


                    Catch ex As Exception

                    End Try


                Next


                ' The save runs only if no exception leaves the row loop.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Me.Close()

            Catch ex As Exception
                EndPrb()
                ' After a failure the workbook is not saved, but cells already written stay, and
                ' the form still closes below.
                MessageBox.Show("Unable to combine the columns: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            Me.Close()
        End If


    End Sub

    ''' <summary>
    ''' Only the checked state is handled; unchecking leaves these groups as they are.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked = True Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Unticking variances leaves the occurrence count ticked.
    ''' </summary>
    Private Sub Chk_Variances_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_Variances.CheckedChanged
        If Chk_Variances.Checked = True Then
            Chk_Count_Occurrence.Checked = True

        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using Obj As New Frm_TipOftheDay
            Obj.ShowDialog()
        End Using
        Exit Sub
    End Sub

    ''' <summary>
    ''' Rebuilds the base column list from the fields in gCFOrderFields that are listed in gCFDate,
    ''' keeping their order. The first entry is selected, and an empty list leaves nothing selected.
    ''' </summary>
    Private Sub Rb_DateFldtype_Click(sender As System.Object, e As System.EventArgs) Handles Rb_DateFldtype.Click
        cb_BaseColumn.Items.Clear()
        For j As Integer = 0 To gCFOrderFields.Count - 1
            If gCFDate.Contains(gCFOrderFields(j).ToString) Then
                cb_BaseColumn.Items.Add(gCFOrderFields(j))

            End If
        Next
        If cb_BaseColumn.Items.Count > 0 Then
            cb_BaseColumn.SelectedIndex = 0
        End If
    End Sub

    Private Sub Rb_NumericFldType_Click(sender As System.Object, e As System.EventArgs) Handles Rb_NumericFldType.Click
        cb_BaseColumn.Items.Clear()
        ' Numeric and money fields are both accepted. The two checks are independent, so a field
        ' in both lists is added twice.
        For j As Integer = 0 To gCFOrderFields.Count - 1
            If gCFNum.Contains(gCFOrderFields(j).ToString) Then
                cb_BaseColumn.Items.Add(gCFOrderFields(j))
            End If
            If gCFMoney.Contains(gCFOrderFields(j).ToString) Then
                cb_BaseColumn.Items.Add(gCFOrderFields(j))
            End If
        Next
        If cb_BaseColumn.Items.Count > 0 Then
            cb_BaseColumn.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' This is the same rebuild as the date handler, using gCFStr.
    ''' </summary>
    Private Sub Rb_CharacterFldType_Click(sender As System.Object, e As System.EventArgs) Handles Rb_CharacterFldType.Click
        cb_BaseColumn.Items.Clear()
        For j As Integer = 0 To gCFOrderFields.Count - 1
            If gCFStr.Contains(gCFOrderFields(j).ToString) Then
                cb_BaseColumn.Items.Add(gCFOrderFields(j))
            End If

        Next
        If cb_BaseColumn.Items.Count > 0 Then
            cb_BaseColumn.SelectedIndex = 0
        End If
    End Sub
End Class
