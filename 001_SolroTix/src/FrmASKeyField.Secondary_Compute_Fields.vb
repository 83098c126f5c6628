' Builds the comparison conditions for a dialog that matches primary fields against secondary
' fields: it fills the two field lists, checks that the chosen pair has the same type, and turns
' operator choices into condition strings in lstAuthMatchingNumFlds. Secondary column types are
' read from the workbook's schema through OLE DB, and the primary side is looked up the same way
' before both go through TyrpReturn. Add_GroupBy works on the active Excel sheet instead, marking
' cells through Find and Select. Option Compare Text makes every string = comparison here
' case-insensitive, so "text" and "Text" are treated as equal.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports System
Imports System.Collections
Imports System.Data.OleDb
Partial Public Class FrmASKeyField
    Inherits System.Windows.Forms.Form

    Private Sub Add_GroupBy()

        Dim str_GroupBy As String = Nothing
        Dim GFAddr1 As String

        ' The loop overwrites str_GroupBy each time, so it ends holding the last checked item's
        ' text, or Nothing when none are checked.
        For igr As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
            str_GroupBy = lstGrpSelFlds.CheckedItems.Item(igr).ToString
        Next

        ' Selecting row 1 first makes Find search only the header row, with LookAt whole, so the
        ' header must match exactly apart from case.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Find(What:=str_GroupBy & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

        GFAddr1 = Globals.ThisAddIn.Application.Selection.Address

        GFAddr1 = REMOVEALPHA(GFAddr1)

        For ii As Integer = 0 To GroupVal_Array.Count - 1

            ' Each pass reselects the whole group column, so each Find starts from that column's
            ' active cell rather than the previous hit.
            Globals.ThisAddIn.Application.Range(GFAddr1 & "1").Select()
            Globals.ThisAddIn.Application.Selection.EntireColumn.Select()
            Dim GroupVal As String = GroupVal_Array(ii).ToString
            ' A value stored as two single quotes is searched as the empty string.
            If GroupVal = "''" Then GroupVal = ""
            Globals.ThisAddIn.Application.Selection.Find(What:=GroupVal & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

            Dim GFAddr2 As String = Globals.ThisAddIn.Application.Selection.Address

            ' REMOVENUMERIC turns the found cell's address into the part that is joined onto the
            ' column reference below.
            GFAddr2 = REMOVENUMERIC(GFAddr2)

            Globals.ThisAddIn.Application.Range((GFAddr & "") & (GFAddr2 & "")).Select()
            ' Writes the constant 1 through FormulaR1C1 into the cell just selected.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "1"

        Next

        ' After all marks are written, the columns are fitted and the cursor goes back to A2.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

        Globals.ThisAddIn.Application.Range("A2").Select()

    End Sub
    ''' <summary>
    ''' Default mode offers the checked accumulate fields as primaries and, as secondaries, the
    ''' order fields found in gCFNum or gCFMoney.
    ''' </summary>
    Private Sub Rb_Comp_Default_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_Comp_Default.CheckedChanged
        If Rb_Comp_Default.Checked Then
            lstAuthNumPriFlds.Items.Clear()
            lstAuthSecNumFlds.Items.Clear()

            For x As Integer = 0 To lstAccuSelFlds.Items.Count - 1

                If lstAccuSelFlds.GetItemChecked(x) Then
                    lstAuthNumPriFlds.Items.Add(lstAccuSelFlds.Items(x).ToString)

                End If

            Next

            For index As Integer = 0 To gCFOrderFields.Count - 1

                If gCFNum.Contains(gCFOrderFields.Item(index).ToString) Then
                    lstAuthSecNumFlds.Items.Add(gCFOrderFields.Item(index))
                End If

                ' The two tests are independent, so a field listed in both gCFNum and gCFMoney is
                ' added twice.
                If gCFMoney.Contains(gCFOrderFields.Item(index).ToString) Then
                    lstAuthSecNumFlds.Items.Add(gCFOrderFields.Item(index))
                End If


            Next

            ' Keeps the second radio-button group in step with this choice.
            Rb_ComputeDefault.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Results mode offers, for each checked field X, "Count_X" and "Total_X" on both sides, then
    ''' every entry of Ary_Compute_Result on both sides.
    ''' </summary>
    Private Sub Rb_Comp_FromResults_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_Comp_FromResults.CheckedChanged
        If Rb_Comp_FromResults.Checked Then
            lstAuthNumPriFlds.Items.Clear()
            lstAuthSecNumFlds.Items.Clear()

            For x As Integer = 0 To lstAccuSelFlds.Items.Count - 1

                If lstAccuSelFlds.GetItemChecked(x) Then
                    lstAuthNumPriFlds.Items.Add("Count_" & lstAccuSelFlds.Items(x).ToString)
                    lstAuthNumPriFlds.Items.Add("Total_" & lstAccuSelFlds.Items(x).ToString)

                    lstAuthSecNumFlds.Items.Add("Count_" & lstAccuSelFlds.Items(x).ToString)
                    lstAuthSecNumFlds.Items.Add("Total_" & lstAccuSelFlds.Items(x).ToString)

                End If

            Next

            For index As Integer = 0 To Ary_Compute_Result.Count - 1
                lstAuthNumPriFlds.Items.Add(Ary_Compute_Result(index))
                lstAuthSecNumFlds.Items.Add(Ary_Compute_Result(index))
            Next

            Rb_ComputeFromResult.Checked = True
        End If
    End Sub
    Private Sub lstAuthNumPriFlds_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstAuthNumPriFlds.SelectedIndexChanged
    End Sub
    Private Sub lstAuthSecNumFlds_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstAuthSecNumFlds.SelectedIndexChanged

        ' With no primary chosen, DialogResult None keeps the dialog from closing on this event.
        If lstAuthNumPriFlds.SelectedItem = "" Then
            Me.DialogResult = DialogResult.None
        Else
            SColType = CompSecFlds(lstAuthSecNumFlds.SelectedItem)
            pColType = CompPriFlds(lstAuthNumPriFlds.SelectedItem)

            ' The raw labels from the schema lookups go through TyrpReturn before the comparison,
            ' so two raw labels that map to the same category count as the same type.
            SColType = TyrpReturn(SColType)
            pColType = TyrpReturn(pColType)

            ' CboInteger is shown only when both sides share the type Number or Date; a text pair,
            ' or any mismatch, leaves it as it was.
            If pColType = SColType Then
                If pColType = "Number" Then

                    CboInteger.Visible = True
                    CboInteger.Enabled = True
                ElseIf pColType = "text" Then

                ElseIf pColType = "Date" Then

                    CboInteger.Visible = True
                    CboInteger.Enabled = True
                End If

            End If

            Dim RPriFields As String = Nothing
            Dim RSecFields As String = lstAuthSecNumFlds.SelectedItem.ToString
            Dim GrpFlds As String = ""

            For x As Integer = 0 To lstAccuSelFlds.CheckedItems.Count - 1
                ' Builds a comma list with one trailing comma, which is then trimmed, for example
                ' "Region,Branch," becomes "Region,Branch".
                GrpFlds += lstAccuSelFlds.CheckedItems.Item(x).ToString & ","
            Next
            GrpFlds = GrpFlds.TrimEnd(",")

            ' In default mode the handler stops here, so DisplayFlds and DisplayGrpFlds keep
            ' whatever they held before.
            If Rb_Comp_Default.Checked Then Exit Sub
            If lstAuthSecNumFlds.SelectedItem.ToString.Contains("Total_") Then

            Else
                ' Sets, for example, "Sum(Paid) As Paid," with a trailing comma, in place of the
                ' field picked before. Total_ fields get no expression.
                DisplayFlds = "Sum(" & lstAuthSecNumFlds.SelectedItem.ToString & ") As " & lstAuthSecNumFlds.SelectedItem.ToString & ","
                DisplayGrpFlds = GrpFlds
            End If

        End If
    End Sub
    ''' <summary>
    ''' Picking an operator builds one condition string from the current selections.
    ''' </summary>
    Private Sub CboInteger_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CboInteger.SelectedIndexChanged

        If lstAuthNumPriFlds.SelectedItem = lstAuthSecNumFlds.SelectedItem Then

            MessageBox.Show("Selected fields are same. Please compare different fields", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = DialogResult.None
            Exit Sub
        End If

        ' Clearing first means the list holds only the condition built in this call.
        lstAuthMatchingNumFlds.Items.Clear()

        If Rb_Select.Checked Then

            If lstAuthSecNumFlds.SelectedItem Is Nothing Then
                MessageBox.Show("Select matching secondary field first", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If


            ' For example, primary Amount, operator > and secondary Paid give "Amount > [Paid]";
            ' the brackets mark the right side as a field name.
            Dim str As Object = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " [" & lstAuthSecNumFlds.SelectedItem & "]"

            For I As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                If str = lstAuthMatchingNumFlds.Items(I).ToString Then Exit Sub
            Next

            lstAuthMatchingNumFlds.Items.Add(str)

        ElseIf Rb_Enter.Checked Then

            Dim str As Object

            ' Between needs both text boxes, as in "Amount Between 10 And 20"; other operators use
            ' only Txt_Entered.
            If CboInteger.SelectedItem.ToString = "Between" Then
                str = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " " & Txt_Entered.Text & " And " & Txt_EnteredTo.Text & ""
            Else
                str = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " " & Txt_Entered.Text & ""
            End If
            For I As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                If str = lstAuthMatchingNumFlds.Items(I).ToString Then Exit Sub
            Next

            lstAuthMatchingNumFlds.Items.Add(str)
        End If
    End Sub
    Private Sub btnNumRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnNumRemove.Click
        If lstAuthMatchingNumFlds.SelectedItem = Nothing Then
            MessageBox.Show("Please Select the condition to remove", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Removes by index, so only the one selected row goes even if another row holds the
            ' same text.
            Dim GetIndex As Integer = lstAuthMatchingNumFlds.SelectedIndex
            lstAuthMatchingNumFlds.Items.RemoveAt(GetIndex)
        End If
    End Sub
    ''' <summary>
    ''' Returns the type label for SelCol among the columns of table setabname in workbook s, or
    ''' Nothing when no column has that name.
    ''' </summary>
    Private Function CompSecFlds(ByVal SelCol As String) As String
        Dim R_SCol As String = Nothing
        Dim S_ColType As String = Nothing

        ' HDR=YES makes the sheet's first row the column names, and these are what SelCol is
        ' compared against.
        Dim myconn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

        myconn.Open()

        Dim i As Integer

        Dim mydatatable As DataTable = myconn.GetOleDbSchemaTable _
         (OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, setabname, Nothing})

        Dim mydatatable1 As DataTable = myconn.GetOleDbSchemaTable _
                  (OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

        Dim j As Integer
        ' Each column's DATA_TYPE code is grouped into text, Number, Date or Currency; a code in
        ' none of the lists adds nothing.
        For j = 0 To mydatatable1.Rows.Count - 1


            ' The table list is limited to setabname, the table whose columns are read, so its
            ' own TABLE_TYPE is checked.
            If mydatatable.Rows.Count > 0 AndAlso mydatatable.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then

                Dim datatypeval = mydatatable1.Rows(j)("DATA_TYPE")

                If datatypeval = 130 OrElse datatypeval = 201 OrElse datatypeval = 129 OrElse datatypeval = 202 Then
                    SecColName.Add(mydatatable1.Rows(j)("COLUMN_NAME").ToString)
                    SecColType.Add("text")
                ElseIf datatypeval = 3 OrElse datatypeval = 4 OrElse datatypeval = 2 OrElse datatypeval = 14 OrElse _
                                  datatypeval = 5 OrElse datatypeval = 131 OrElse datatypeval = 16 OrElse _
                                  datatypeval = 21 OrElse datatypeval = 19 OrElse datatypeval = 18 OrElse _
                                  datatypeval = 17 OrElse datatypeval = 20 Then

                    SecColName.Add(mydatatable1.Rows(j)("COLUMN_NAME").ToString)
                    SecColType.Add("Number")

                ElseIf datatypeval = 7 OrElse datatypeval = 133 OrElse datatypeval = 135 OrElse datatypeval = 131 Then

                    SecColName.Add(mydatatable1.Rows(j)("COLUMN_NAME").ToString)
                    SecColType.Add("Date")

                ElseIf datatypeval = 6 Then

                    SecColName.Add(mydatatable1.Rows(j)("COLUMN_NAME").ToString)
                    SecColType.Add("Currency")


                End If

            End If
        Next

        ' SecColName and SecColType grow together on every call and are not cleared here, so the
        ' first entry with a matching name wins.
        For colIndex As Object = 0 To SecColName.Count - 1

            If SecColName(colIndex) = SelCol Then
                R_SCol = SecColName(colIndex)
                S_ColType = SecColType(colIndex)
                Exit For
            End If

        Next

        ' The connection stays open through the lookup and is closed only on this normal path.
        myconn.Close()
        Return S_ColType


    End Function
End Class
