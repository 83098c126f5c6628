' Event handlers for a pattern form that splits a chosen numeric field into value bands, picks the
' summary statistics to report, and opens help, a filter dialog or closes the form. Choosing an
' analysis field queries that column's minimum and maximum into the min and max text boxes. The
' Fill button then divides that range into bands in dgIntervals and mirrors each band's bounds
' into the shared gLowerBound and gUpperBound lists. The two radio buttons switch between that
' read-only auto-fill mode and a free mode where the user types bands, recording the choice in
' Clus_Result as "True" or "False".
Option Compare Text

Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports System.Drawing.Printing
Imports System.Math
Imports System.Drawing

Partial Public Class Frm_Pattern
    Inherits System.Windows.Forms.Form

#Region "Form Closing Events"
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click

        ' Restores the host application's screen updating and alerts before closing, so that Excel
        ' does not stay frozen or silent after the form goes away.
        SavedTemplate_ModifiedStatus = "False"
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
        GC.Collect()

    End Sub
#End Region

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' The help topic depends on three flags, checked in order: the BI state chooses the BI
        ' help file, then sampling, then trend-line status choose the topic. When Svr_sCAAT_Active
        ' is set, no help is shown.
        If (Not Svr_sCAAT_Active) Then

            If eCAAT_BI_SelectState = True Then
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TLPatterns.html")

                Else
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Patterns.html")

                End If
            Else
                If (Sampling_Status = True) Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "PatternsSampling.html")

                Else
                    If TrendLineStatus = True Then
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TLPatterns.html")

                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Patterns.html")

                    End If

                End If
            End If
        End If

    End Sub

    Private Sub buttonFill_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonFill.Click

        ' FillPrimary reports its own errors. A failure while reloading the trend-line drop-down
        ' is ignored, so it never hides bands that were already filled.
        Try
            FillPrimary()
            Try
                Call Load_DropDownValue_For_TrendLine()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub buttonClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonClear.Click
        dgIntervals.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Despite its name, txtResultIncrementValue holds the number of bands, not the band width. The
    ''' width is (max - min) / count, rounded to a whole number, and each row spans [Rec, Rec +
    ''' width - 1], so integer bands never overlap. Example: min 0, max 100, count 4 gives width 25
    ''' and rows 0-24, 25-49, 50-74, 75-99; the last upper bound is then raised to 100.
    ''' </summary>
    Private Sub FillPrimary()
        Dim myRowIndex As Integer
        Dim myLoweBoundRowCounter As Integer
        Dim myUpperBoundRowCounter As Integer
        Dim mylowerBound, myUpperBound As Integer
        Dim Record_count As Long

        If txtResultIncrementValue.Text = Nothing Or Len(txtResultIncrementValue.Text.Trim()) = 0 Then
            MessageBox.Show("Please enter the increment value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Assigning the Double quotient to a Long rounds it, so a range of 10 split 3 ways gives a
        ' width of 3 (from 3.33). A width that rounds to 0 can only fill a zero-width range.
        Record_count = Val(Val(txtResultMaxValue.Text) - Val(txtResultMinValue.Text)) / Val(txtResultIncrementValue.Text)
        If Record_count = 0 AndAlso Val(txtResultMaxValue.Text) <> Val(txtResultMinValue.Text) Then
            MessageBox.Show("The increment value is too large for the range.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' The shared bound lists are rebuilt from scratch, so they always match the rows added
        ' below, in the same order.
        gLowerBound.Clear()
        gUpperBound.Clear()

        Try
            myLoweBoundRowCounter = 0
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.Rows.Clear()

            myUpperBoundRowCounter = 0

            mylowerBound = txtResultMinValue.Text
            myUpperBound = txtResultMaxValue.Text

            Dim i As Integer
            Dim ss As Integer
            i = 0

            Dim Totalrec As Integer = CInt(Val(txtResultMinValue.Text))
            Dim MaxValue As Integer = CInt(Val(txtResultMaxValue.Text))
            ' The loop ends as soon as Rec reaches the maximum, so the maximum never starts a band
            ' of its own. If min equals max, no row is added, and the access after the loop fails
            ' into the catch below.
            For Rec As Integer = Totalrec To MaxValue Step Record_count

                If (Val(txtResultMaxValue.Text) = Rec) Then Exit For

                myRowIndex = dgIntervals.Rows.Add
                myUpperBoundRowCounter = myRowIndex
                i = i + 1
                ' Once there are more rows than the requested band count, the previous row's upper
                ' bound and its list entry are overwritten with the maximum, the extra row is
                ' removed and filling stops.
                If i > (Val(txtResultIncrementValue.Text)) Then
                    dgIntervals.Rows(myUpperBoundRowCounter - 1).Cells(1).Value = myUpperBound
                    Dim lastElementIndex As Integer = gUpperBound.Count - 1
                    gUpperBound(lastElementIndex) = myUpperBound
                    dgIntervals.Rows.RemoveAt(myRowIndex)
                    myUpperBoundRowCounter = myRowIndex - 1
                    Exit For
                End If


                ' Reaching a 50th row clears the grid and stops without filling any bounds.
                If i >= 50 Then
                    dgIntervals.Rows.Clear()
                    MessageBox.Show("Stratification cannot be set for more than 50 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                End If

                With dgIntervals
                    ss = IIf(InStr(CStr(Rec), ".") > 0, Format(Rec, "###################0.00"), Rec)
                    .Rows(myUpperBoundRowCounter).Cells(0).Value = ss
                    gLowerBound.Add((.Rows(myUpperBoundRowCounter).Cells(0).Value))

                    ss = IIf(InStr(CStr(((Rec) + Val(Record_count) - 1)), ".") > 0, Format((Rec + Val(Record_count) - 1), "###################0.00"), Rec + Val(Record_count) - 1)
                    .Rows(myUpperBoundRowCounter).Cells(1).Value = ss
                    gUpperBound.Add((.Rows(myUpperBoundRowCounter).Cells(1).Value))
                End With
            Next
            ' The last band always ends at the entered maximum, because rounding the width can
            ' leave the final computed upper bound short of it.
            dgIntervals.Rows(myUpperBoundRowCounter).Cells(1).Value = myUpperBound
            Dim lastElemetIndx As Integer = gUpperBound.Count - 1
            gUpperBound(lastElemetIndx) = myUpperBound
        Catch ex As Exception
            MessageBox.Show("Please set  Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub cboAnalysisField_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboAnalysisField.SelectedIndexChanged

        Try
            Dim ss As String

            ' Option Compare Text makes this comparison ignore case. Any other selection clears
            ' the bands, because they were built for the previous field's range.
            If cboAnalysisField.SelectedItem = "None" Then
                Return
            End If

            dgIntervals.Rows.Clear()

            ss = cboAnalysisField.SelectedItem.ToString


            If (Not Svr_sCAAT_Active) Then

                ' Doubling "]" keeps field and table names that contain a bracket inside the
                ' bracket-quoted identifier.
                Dim qry As String = "select min([" & ss.Replace("]", "]]") & "]) from [" & CStr(tabname).Replace("]", "]]") & "]"
                Dim mycn As OleDbConnection
                If gREeCAATDemo = True Then

                    ' Demo mode reads the bundled Access database. Otherwise the workbook at path
                    ' s is opened with HDR=YES, so its first row supplies the column names used in
                    ' the query.
                    mycn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                Else
                    mycn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")

                End If

                mycn.Open()
                Try
                    Dim mycmd As OleDbCommand
                    Dim myrd As OleDbDataReader


                    mycmd = New OleDbCommand(qry, mycn)
                    mycmd.CommandType = CommandType.Text
                    myrd = mycmd.ExecuteReader
                    ' If the reader returns rows, resultqry keeps the last one read. An aggregate
                    ' query yields one row.
                    While myrd.Read


                        resultqry = myrd.Item(0).ToString
                    End While
                    myrd.Close()


                    txtResultMinValue.Text = resultqry


                    qry = "select max([" & ss.Replace("]", "]]") & "]) from [" & CStr(tabname).Replace("]", "]]") & "]"


                    mycmd = New OleDbCommand(qry, mycn)
                    mycmd.CommandType = CommandType.Text
                    myrd = mycmd.ExecuteReader
                    While myrd.Read

                        resultqry = myrd.Item(0).ToString
                    End While
                    myrd.Close()
                    mycn.Close()

                    txtResultMaxValue.Text = resultqry
                Finally
                    ' The Finally closes the connection even if a query throws. The exception
                    ' still reaches the outer Catch, which blanks both range boxes.
                    mycn.Close()
                End Try

            End If
        Catch ex As Exception
            txtResultMinValue.Text = ""
            txtResultMaxValue.Text = ""
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub radioAutoFill_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radioAutoFill.CheckedChanged

        ' Auto-fill mode locks the grid, so bands come only from FillPrimary, and it enables the
        ' range inputs that FillPrimary reads.
        If radioAutoFill.Checked = True Then
            Clus_Result = "True"
            buttonFill.Enabled = True
            dgIntervals.AllowUserToAddRows = False
            dgIntervals.AllowUserToOrderColumns = False
            txtResultIncrementValue.Enabled = True
            txtResultMaxValue.Enabled = True
            txtResultMinValue.Enabled = True
            dgIntervals.Rows.Clear()
            dgIntervals.ReadOnly = True
            Label9.Text = "STEP 5:"
        End If

    End Sub
    Private Sub radioFreeInterval_Click(ByVal sender As Object, ByVal e As EventArgs) Handles radioFreeInterval.Click
        ' Free mode is the reverse of auto-fill mode: the range inputs and Fill button are
        ' disabled, and the grid becomes editable with new rows allowed.
        If radioFreeInterval.Checked = True Then
            Clus_Result = "False"
            dgIntervals.Rows.Clear()
            buttonFill.Enabled = False
            dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.AllowUserToOrderColumns = True
            txtResultIncrementValue.Enabled = False
            txtResultMaxValue.Enabled = False
            txtResultMinValue.Enabled = False

            dgIntervals.ReadOnly = False
            Label9.Text = "(CUSTOMIZE)"
        End If
    End Sub

    Private Sub txtResultIncrementValue_TextChanged(sender As Object, e As EventArgs) Handles txtResultIncrementValue.TextChanged
        ' Zero, written in any numeric form, is cleared here, which keeps FillPrimary from
        ' dividing the range by a zero band count.
        If txtResultIncrementValue.Text = "0" OrElse (IsNumeric(txtResultIncrementValue.Text) AndAlso Val(txtResultIncrementValue.Text) = 0) Then
            txtResultIncrementValue.Text = ""
        End If

        ' With late binding, "10" is compared as the number 10, so counts above 10 are cleared.
        ' Clearing the text raises this handler again, but an empty value is 0 and passes both
        ' checks.
        If Val(txtResultIncrementValue.Text) > "10" Then
            txtResultIncrementValue.Text = ""
            ErrorProvider1.SetError(txtResultIncrementValue, "Please enter the value lesser then 10")
            Exit Sub
        Else
        End If
    End Sub
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub


    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click

        ' The dialog is modal, so gSoAPAnalyticalFilter is read only after the user closes it. Its
        ' value at that moment becomes the condition text.
        Dim f As New FrmAnaliticalFilter
        f.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        f.Dispose()

    End Sub

    Private Sub Chk_SelectAll_Click(sender As Object, e As EventArgs) Handles Chk_SelectAll.Click
        Try


            ' All six statistic boxes follow the master box both ways, so unticking it clears any
            ' boxes the user ticked one by one.
            If Chk_SelectAll.Checked = True Then

                Chk_Count.Checked = True
                Chk_Sum.Checked = True
                Chk_Average.Checked = True
                Chk_Maximum.Checked = True
                Chk_Minimum.Checked = True
                Chk_MVF.Checked = True
            ElseIf Chk_SelectAll.Checked = False Then
                Chk_Count.Checked = False
                Chk_Sum.Checked = False
                Chk_Average.Checked = False
                Chk_Maximum.Checked = False
                Chk_Minimum.Checked = False
                Chk_MVF.Checked = False

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_TrendCondtion_TextChanged(sender As Object, e As EventArgs)
        ' Any text that IsNumeric rejects is cleared, so this box holds only a number or nothing.
        If IsNumeric(txt_TrendCondtion.Text) Then
        Else
            txt_TrendCondtion.Text = ""
        End If
    End Sub
End Class
