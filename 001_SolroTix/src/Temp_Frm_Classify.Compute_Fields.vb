' Works the comparison step of the classify form: it reads column types from the Excel workbook at
' GlobalVariable1.s, reacts to picks in the primary and secondary field lists, turns those picks
' into condition strings, and gathers field-name lists kept in GlobalVariable1. CompSecFlds and
' CompPriFlds open an ACE OLE DB connection, fill the form's name/type lists and return one
' column's type label. The secondary-list handler compares the two labels to decide whether the
' operator combo is shown. The radio-button handlers must refill both field lists before any pick
' is possible, and the display checkbox rebuilds the names shown by the display-fields dialog.
' Option Compare Text makes the = and Select Case string tests here ignore case.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Temp_Frm_Classify
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the type label ("text", "Number", "Date" or "Currency") of column SelCol in the
    ''' secondary table, or Nothing when the column is absent or its type code is not listed. It
    ''' first appends every column of that table to SecColName/SecColType, then searches those
    ''' parallel lists.
    ''' </summary>
    Private Function CompSecFlds(ByVal SelCol As String) As String
        Dim Col1 As String = Nothing
        Dim Tye As String = Nothing
        Dim tycols As String = Nothing
        Dim y As String = Nothing
        Dim cn As OleDbConnection
        ' HDR=YES makes the provider take the sheet's first row as column names, so COLUMN_NAME
        ' values are those header texts.
        cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + GlobalVariable1.s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        cn.Open()
        Dim i As Integer
        Dim dTbl As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})
        ' The restriction array follows catalog, schema, table, column order, so only columns of
        ' the table named by GlobalVariable1.setabname are returned.
        Dim dCol As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.setabname, Nothing})
        Dim M As Integer
        For M = 0 To dCol.Rows.Count - 1
            ' i is never assigned and stays 0, so every column is tested against the first row of
            ' the table schema: either all columns are kept or none are.
            If dTbl.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                Dim ty As Object = dCol.Rows(M)("DATA_TYPE")
                ' Each DATA_TYPE code is sorted into one of four labels, and the first branch that
                ' matches decides; a column whose code is in no list is skipped and can never be
                ' found by the lookup below.
                If (ty = 130 OrElse ty = 201 OrElse ty = 129 OrElse ty = 202) Then
                    SecColName.Add(dCol.Rows(M)("COLUMN_NAME").ToString)
                    SecColType.Add("text")
                ElseIf (ty = 3 OrElse ty = 4 OrElse ty = 2 OrElse ty = 14 OrElse ty = 5 OrElse ty = 131 OrElse ty = 16 OrElse ty = 21 OrElse ty = 19 OrElse ty = 18 OrElse ty = 17 OrElse ty = 20) Then
                    SecColName.Add(dCol.Rows(M)("COLUMN_NAME").ToString)
                    SecColType.Add("Number")
                ElseIf (ty = 7 OrElse ty = 133 OrElse ty = 135 OrElse ty = 131) Then
                    SecColName.Add(dCol.Rows(M)("COLUMN_NAME").ToString)
                    SecColType.Add("Date")
                ElseIf (ty = 6) Then
                    SecColName.Add(dCol.Rows(M)("COLUMN_NAME").ToString)
                    SecColType.Add("Currency")
                End If
            End If
        Next

        Dim i2 As Object
        ' SecColName is not cleared here, so each call appends the columns again; the search stops
        ' at the first name match, which comes from the earliest call, and Tye stays Nothing when
        ' nothing matches.
        For i2 = 0 To SecColName.Count - 1
            If SecColName(i2) = SelCol Then
                Col1 = CType(SecColName(i2), String)
                Tye = CType(SecColType(i2), String)
                Exit For
            End If
        Next
        cn.Close()
        Return Tye
    End Function

    ''' <summary>
    ''' Same as CompSecFlds but for the primary table (GlobalVariable1.tabname), filling
    ''' PriColName/PriColType. Each column is kept only when its own table appears in the schema
    ''' with TABLE_TYPE 'TABLE'.
    ''' </summary>
    Private Function CompPriFlds(ByVal SelCol As String) As String
        Dim Col1 As String = Nothing
        Dim Tye As String = Nothing
        Dim tycols As String = Nothing
        Dim y As String = Nothing
        Dim cn As OleDbConnection
        cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + GlobalVariable1.s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        cn.Open()
        Dim dTbl As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})
        Dim dCol As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.tabname, Nothing})
        Dim M As Integer
        For M = 0 To dCol.Rows.Count - 1
            ' Single quotes are doubled so the filter stays valid, e.g. a table named Sheet'1
            ' becomes TABLE_NAME = 'Sheet''1'.
            If dTbl.Select("TABLE_NAME = '" & dCol.Rows(M)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                Dim ty As Object = dCol.Rows(M)("DATA_TYPE")
                If (ty = 130 OrElse ty = 201 OrElse ty = 129 OrElse ty = 202) Then
                    PriColName.Add(dCol.Rows(M)("COLUMN_NAME").ToString)
                    PriColType.Add("text")
                ElseIf (ty = 3 OrElse ty = 4 OrElse ty = 2 OrElse ty = 14 OrElse ty = 5 OrElse ty = 131 OrElse ty = 16 OrElse ty = 21 OrElse ty = 19 OrElse ty = 18 OrElse ty = 17 OrElse ty = 20) Then
                    PriColName.Add(dCol.Rows(M)("COLUMN_NAME").ToString)
                    PriColType.Add("Number")
                ElseIf (ty = 7 OrElse ty = 133 OrElse ty = 135 OrElse ty = 131) Then
                    PriColName.Add(dCol.Rows(M)("COLUMN_NAME").ToString)
                    PriColType.Add("Date")
                ElseIf (ty = 6) Then
                    PriColName.Add(dCol.Rows(M)("COLUMN_NAME").ToString)
                    PriColType.Add("Currency")
                End If
            End If
        Next

        Dim i2 As Object
        For i2 = 0 To PriColName.Count - 1
            If PriColName(i2) = SelCol Then
                Col1 = CType(PriColName(i2), String)
                Tye = CType(PriColType(i2), String)
                Exit For
            End If
        Next
        cn.Close()
        Return Tye
    End Function

    ''' <summary>
    ''' Returns the four known labels as fixed literals and any other value, Nothing included,
    ''' unchanged; with no declared return type the result is an Object.
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)
        Select Case ttypeName
            Case "Number"
                Return "Number"
            Case "Currency"
                Return "Currency"
            Case "text"
                Return "text"
            Case "Date"
                Return "Date"
            Case Else
                Return ttypeName
        End Select

    End Function

    Private Sub lstAuthSecNumFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAuthSecNumFlds.SelectedIndexChanged
        ' An empty primary selection (Nothing compares equal to "") leaves the handler at once,
        ' and DialogResult None keeps the form open.
        If lstAuthNumPriFlds.SelectedItem = "" Then
            DialogResult = Windows.Forms.DialogResult.None
            Return
        End If
        ' Both lookups reopen the workbook and append to the column lists on every selection
        ' change.
        SColType = CompSecFlds(lstAuthSecNumFlds.SelectedItem)
        pColType = CompPriFlds(lstAuthNumPriFlds.SelectedItem)
        SColType = TyrpReturn(SColType)
        pColType = TyrpReturn(pColType)
        ' The operator combo is shown only when both fields carry the same label and it is
        ' "Number" or "Date"; a "text" match or differing labels leave it as it was.
        If pColType = SColType Then
            If pColType = "Number" Then
                CboInteger.Visible = True
                CboInteger.Enabled = True
            ElseIf pColType = "text" Then
            ElseIf pColType = "Date" Then
                CboInteger.Visible = True
                CboInteger.Enabled = True
            End If
        Else
        End If
        ' Joins the checked display fields with commas, e.g. Amount and Tax checked give
        ' "Amount,Tax" once the trailing comma is trimmed.
        Dim Sal As String = ""
        Dim gr As String = lstAuthSecNumFlds.SelectedItem.ToString
        Dim Count As Integer = lvSelFlds.CheckedItems.Count
        Dim i As Integer
        For i = 0 To Count - 1
            Sal += lvSelFlds.CheckedItems.Item(i).ToString + ","
        Next
        Sal = Sal.TrimEnd(",")
        ' In default comparison mode the type check above is all that happens; no aggregate term
        ' or grouping list is recorded.
        If Rb_Comp_Default.Checked = True Then Exit Sub
        ' Items built from results already carry the SumOf prefix and are not summed again;
        ' String.Contains is case-sensitive regardless of Option Compare.
        If lstAuthSecNumFlds.SelectedItem.ToString.Contains("SumOf") Then
            Exit Sub
        End If
        ' Each selection appends its term, e.g. choosing Amount adds "Sum(Amount) As Amount,",
        ' after any term left by an earlier selection from this list is taken out.
        For Each PrevItem As Object In lstAuthSecNumFlds.Items
            GlobalVariable1.DisplayFlds = Replace(GlobalVariable1.DisplayFlds, "Sum(" + PrevItem.ToString + ") As " + PrevItem.ToString + ",", "")
        Next
        GlobalVariable1.DisplayFlds += "Sum(" + lstAuthSecNumFlds.SelectedItem.ToString + ") As " + lstAuthSecNumFlds.SelectedItem.ToString + ","
        ' The grouping list is overwritten, not appended, on each selection.
        GlobalVariable1.DisplayGrpFlds = Sal
    End Sub


    Private Sub CboInteger_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboInteger.SelectedIndexChanged
        ' Picking an operator adds one condition to lstAuthMatchingNumFlds unless the same text is
        ' already there. Two empty selections also count as equal here and are refused.
        If lstAuthNumPriFlds.SelectedItem = lstAuthSecNumFlds.SelectedItem Then MessageBox.Show("Selected fields are same. Please compare different fields", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : DialogResult = Windows.Forms.DialogResult.None : Exit Sub
        lstAuthMatchingNumFlds.Items.Clear()
        If Rb_Select.Checked = True Then
            If lstAuthSecNumFlds.SelectedItem Is Nothing Then MessageBox.Show("Select matching secondary field first", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : DialogResult = Windows.Forms.DialogResult.None : Exit Sub
            ' Field-to-field condition, e.g. primary Amount, operator > and secondary Tax give
            ' "Amount > [Tax]"; only the secondary name is bracketed.
            Dim NumCon As Object = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " [" & lstAuthSecNumFlds.SelectedItem & "]"
            For m As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                If NumCon = lstAuthMatchingNumFlds.Items.Item(m).ToString Then Exit Sub
            Next
            lstAuthMatchingNumFlds.Items.Add(NumCon)
        ElseIf (Rb_Enter.Checked = True) Then
            Dim NumCon As Object
            ' Entered-value condition: "Between" uses both boxes, e.g. "Amount Between 10 And 20";
            ' other operators give "Amount > 10". The text boxes are inserted exactly as typed.
            If CboInteger.SelectedItem.ToString = "Between" Then
                NumCon = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " " & Txt_Entered.Text & " And " & Txt_EnteredTo.Text & ""
            Else
                NumCon = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " " & Txt_Entered.Text & ""
            End If
            For m As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                If NumCon = lstAuthMatchingNumFlds.Items.Item(m).ToString Then Exit Sub
            Next
            lstAuthMatchingNumFlds.Items.Add(NumCon)
        End If

    End Sub

    Private Sub btnNumRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumRemove.Click
        ' Nothing selected (SelectedItem equal to Nothing) shows a prompt and removes nothing;
        ' otherwise the item at the selected index is removed.
        If lstAuthMatchingNumFlds.SelectedItem = Nothing Then MessageBox.Show("Please Select the condition to remove", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
        Dim m As Integer = lstAuthMatchingNumFlds.SelectedIndex
        lstAuthMatchingNumFlds.Items.RemoveAt(m)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when this button is checked and when it is unchecked, so both
    ''' lists are rebuilt either way; the matching radio buttons are set only on checking.
    ''' </summary>
    Private Sub Rb_Comp_FromResults_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_Comp_FromResults.CheckedChanged
        lstAuthNumPriFlds.Items.Clear()
        lstAuthSecNumFlds.Items.Clear()
        Dim i As Integer
        For i = 0 To lvSelFlds.Items.Count - 1
            If lvSelFlds.GetItemChecked(i) = True Then
                ' Each checked display field appears in both lists as its sum column, e.g. Amount
                ' becomes "SumOfAmount", followed by every entry of Ary_Compute_Result.
                lstAuthNumPriFlds.Items.Add("SumOf" + lvSelFlds.Items.Item(i).ToString)
                lstAuthSecNumFlds.Items.Add("SumOf" + lvSelFlds.Items.Item(i).ToString)
            End If
        Next
        For m As Integer = 0 To Ary_Compute_Result.Count - 1
            lstAuthNumPriFlds.Items.Add(Ary_Compute_Result.Item(m))
            lstAuthSecNumFlds.Items.Add(Ary_Compute_Result.Item(m))
        Next
        If Rb_Comp_FromResults.Checked = True Then
            Rb_ComputeFromResult.Checked = True
            Rb_ResultCondition.Checked = True
        End If
    End Sub

    Private Sub lstAuthNumPriFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAuthNumPriFlds.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' Rebuilds the lists for default mode: the primary list takes the checked display fields as
    ''' they are, and the secondary list takes, in gCFOrderFields order, each field found in gCFNum
    ''' or gCFMoney.
    ''' </summary>
    Private Sub Rb_Comp_Default_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_Comp_Default.CheckedChanged
        lstAuthNumPriFlds.Items.Clear()
        lstAuthSecNumFlds.Items.Clear()
        For i As Integer = 0 To lvSelFlds.Items.Count - 1
            If lvSelFlds.GetItemChecked(i) = True Then
                lstAuthNumPriFlds.Items.Add(lvSelFlds.Items.Item(i).ToString)
            End If
        Next
        For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
            ' A field present in both gCFNum and gCFMoney is added to the secondary list twice.
            If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gCFOrderFields.Item(i).ToString) Then lstAuthSecNumFlds.Items.Add(GlobalVariable1.gCFOrderFields.Item(i))
            If GlobalVariable1.gCFMoney.Contains(GlobalVariable1.gCFOrderFields.Item(i).ToString) Then lstAuthSecNumFlds.Items.Add(GlobalVariable1.gCFOrderFields.Item(i))
        Next
        If Rb_Comp_Default.Checked = True Then
            Rb_ComputeDefault.Checked = True
            Rb_DefaultCondition.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Each time the box is checked, Cls_Fld_Displays is rebuilt from empty and then the
    ''' display-fields dialog is opened modally; unchecking does nothing.
    ''' </summary>
    Private Sub Chk_DisplayFlds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_DisplayFlds.CheckedChanged
        If Chk_DisplayFlds.Checked Then
            Try
                GlobalVariable1.Cls_Fld_Displays.Clear()
                If cboAnalysisClassifyClassification.CheckedItems.Count = 0 Then
                Else
                    For m As Integer = 0 To cboAnalysisClassifyClassification.CheckedItems.Count - 1
                        ' Every checked classification adds three names, e.g. Region gives
                        ' ClassifyOn_Region, CountOfRegion and PercentageOfRegion.
                        GlobalVariable1.Cls_Fld_Displays.Add("ClassifyOn_" + cboAnalysisClassifyClassification.CheckedItems.Item(m).ToString) : GlobalVariable1.Cls_Fld_Displays.Add("CountOf" + cboAnalysisClassifyClassification.CheckedItems.Item(m).ToString) : GlobalVariable1.Cls_Fld_Displays.Add("PercentageOf" + cboAnalysisClassifyClassification.CheckedItems.Item(m).ToString)
                    Next
                End If
                If lvSelFlds.CheckedItems.Count = 0 Then
                Else
                    For m As Integer = 0 To lvSelFlds.CheckedItems.Count - 1
                        ' Each checked display field adds SumOf and PercentageOf names, plus
                        ' AvgOf, MinOf and MaxOf when Chk_AvgMaxMin is checked.
                        GlobalVariable1.Cls_Fld_Displays.Add("SumOf" + lvSelFlds.CheckedItems.Item(m).ToString)
                        GlobalVariable1.Cls_Fld_Displays.Add("PercentageOf" + lvSelFlds.CheckedItems.Item(m).ToString)
                        If Chk_AvgMaxMin.Checked Then
                            GlobalVariable1.Cls_Fld_Displays.Add("AvgOf" + lvSelFlds.CheckedItems.Item(m).ToString)
                            GlobalVariable1.Cls_Fld_Displays.Add("MinOf" + lvSelFlds.CheckedItems.Item(m).ToString)
                            GlobalVariable1.Cls_Fld_Displays.Add("MaxOf" + lvSelFlds.CheckedItems.Item(m).ToString)
                        End If
                    Next
                End If
                If lstGrpSelFlds.CheckedItems.Count = 0 Then
                Else
                    For m As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        ' Each checked grouping field adds its own name and a Cnt_ name.
                        GlobalVariable1.Cls_Fld_Displays.Add(lstGrpSelFlds.CheckedItems.Item(m).ToString)
                        GlobalVariable1.Cls_Fld_Displays.Add("Cnt_" + lstGrpSelFlds.CheckedItems.Item(m).ToString)
                    Next
                End If
                If lstAuthMatchingNumFlds.Items.Count = 0 Then
                Else
                    ' With no secondary field selected there is no comparison field to add.
                    If lstAuthSecNumFlds.SelectedItem IsNot Nothing Then GlobalVariable1.Cls_Fld_Displays.Add(lstAuthSecNumFlds.SelectedItem.ToString)
                End If
                If lstDifferenceFlds.Items.Count = 0 Then
                Else
                    ' The test is on lstDifferenceFlds, but the count of names comes from
                    ' Ary_Compute_Result, numbered from 1: two results give Compute_Result1 and
                    ' Compute_Result2.
                    For m As Integer = 0 To Ary_Compute_Result.Count - 1
                        GlobalVariable1.Cls_Fld_Displays.Add("Compute_Result" + CStr(m + 1))
                    Next
                End If
            Catch ex As Exception

            End Try
            ' Any exception while building the list is swallowed, so the dialog still opens with
            ' whatever names were added before it.
            Dim Ofm As New Frm_Classify_DisplayFields
            Ofm.ShowDialog()
            Ofm.Dispose()
        End If
    End Sub


End Class
