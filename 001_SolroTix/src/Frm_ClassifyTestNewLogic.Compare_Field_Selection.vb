' Handles the comparison-condition part of the classify form. It fills the primary and secondary
' field lists, reads column types from an Excel workbook's schema through OLE DB, and builds
' condition strings such as "Amount > [Total]" into lstAuthMatchingNumFlds. Choosing a secondary
' field calls CompSecFlds and CompPriFlds to type both fields, and when the types match as Number
' or Date it shows the operator box CboInteger; picking an operator then adds the condition. The
' two mode radio handlers decide whether the lists hold plain fields or "SumOf" and
' computed-result names, and that choice also decides whether a Sum term is appended to the shared
' DisplayFlds string. Option Compare Text makes = between strings and Select Case ignore case, so
' "amount" matches "Amount".
Option Compare Text
Imports System.Data.OleDb
Imports WINCER_GRD
Imports WINCER_Tab.CustomTabControl
Imports Newtonsoft.Json
Imports Microsoft.Win32.TaskScheduler

Partial Public Class Frm_ClassifyTestNewLogic
    Inherits Form


    ''' <summary>
    ''' Returns the category ("text", "Number", "Date" or "Currency") of column SelCol in the sheet
    ''' named by setabname, or Nothing if no recorded column matches. It opens the workbook at path
    ''' s with HDR=YES, so first-row headers become column names, and reads the column schema. Each
    ''' recognised column is appended to SecColName and SecColType in step. Those lists are not
    ''' cleared here, so repeated calls add more entries, and the lookup below takes the first
    ''' match.
    ''' </summary>
    Private Function CompSecFlds(ByVal SelCol As String) As String
        Dim ColName As String = Nothing
        Dim ColType As String = Nothing
        Dim conn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
        conn.Open()
        Dim index As Integer
        Dim tableName As String
        Dim selTabName As String = Nothing
        Dim dtSheet As DataTable = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})
        ' Restricting the third element, the table name, to setabname limits the rows to that
        ' sheet's columns.
        Dim dt As DataTable = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

        For i = 0 To dt.Rows.Count - 1

            ' index keeps its default 0, so each pass tests the TABLE_TYPE of the first
            ' table-schema row.
            If dtSheet.Rows(index)("TABLE_TYPE").ToString() = "TABLE" Then
                Dim ty = dt.Rows(i)("DATA_TYPE")

                ' Columns whose type fits no branch, such as Boolean, are skipped and can never be
                ' matched by the lookup.
                If (ty = OleDbType.WChar OrElse ty = OleDbType.LongVarChar OrElse ty = OleDbType.Char OrElse ty = OleDbType.VarWChar) Then
                    SecColName.Add(dt.Rows(i)("COLUMN_NAME").ToString())
                    SecColType.Add("text")

                ElseIf (ty = OleDbType.Integer OrElse ty = OleDbType.Single OrElse ty = OleDbType.SmallInt OrElse ty = OleDbType.Decimal OrElse ty = OleDbType.Double OrElse ty = OleDbType.Numeric OrElse ty = OleDbType.TinyInt OrElse ty = OleDbType.UnsignedBigInt OrElse ty = OleDbType.UnsignedInt OrElse ty = OleDbType.UnsignedSmallInt OrElse ty = OleDbType.UnsignedTinyInt OrElse ty = OleDbType.BigInt) Then
                    SecColName.Add(dt.Rows(i)("COLUMN_NAME").ToString())
                    SecColType.Add("Number")
                ElseIf (ty = OleDbType.Date OrElse ty = OleDbType.DBDate OrElse ty = OleDbType.DBTimeStamp OrElse ty = OleDbType.Numeric) Then
                    ' Numeric also appears in this test, but the Number branch above catches it
                    ' first, so a Numeric column is always typed "Number".
                    SecColName.Add(dt.Rows(i)("COLUMN_NAME").ToString())
                    SecColType.Add("Date")
                ElseIf (ty = OleDbType.Currency) Then
                    SecColName.Add(dt.Rows(i)("COLUMN_NAME").ToString())
                    SecColType.Add("Currency")
                End If
            End If
        Next
        ' Uses text comparison, so "amount" finds "Amount"; ColName is set, but only ColType is
        ' returned.
        For k As Object = 0 To SecColName.Count - 1


                If SecColName(k) = SelCol Then
                    ColName = SecColName(k)
                    ColType = SecColType(k)
                    Exit For
            End If
        Next
        conn.Close()
        Return ColType
    End Function

    ''' <summary>
    ''' Same typing and lookup as CompSecFlds, but for the sheet named by tabname, filling
    ''' PriColName and PriColType.
    ''' </summary>
    Private Function CompPriFlds(ByVal SelCol As String) As String
        Dim ColName As String = Nothing
        Dim ColType As String = Nothing
        Dim conn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
        conn.Open()
        Dim tableName As String
        Dim selTabName As String = Nothing
        Dim dtSheet As DataTable = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})
        Dim dt As DataTable = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})

        For i = 0 To dt.Rows.Count - 1

            ' Keeps a column only if its own table appears in the table schema with TABLE_TYPE
            ' 'TABLE'. Quotes are doubled so a sheet like O'Neil$ still forms a valid
            ' DataTable.Select filter.
            If dtSheet.Select("TABLE_NAME = '" & dt.Rows(i)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                Dim ty = dt.Rows(i)("DATA_TYPE")

                If (ty = OleDbType.WChar OrElse ty = OleDbType.LongVarChar OrElse ty = OleDbType.Char OrElse ty = OleDbType.VarWChar) Then
                    PriColName.Add(dt.Rows(i)("COLUMN_NAME").ToString())
                    PriColType.Add("text")

                ElseIf (ty = OleDbType.Integer OrElse ty = OleDbType.Single OrElse ty = OleDbType.SmallInt OrElse ty = OleDbType.Decimal OrElse ty = OleDbType.Double OrElse ty = OleDbType.Numeric OrElse ty = OleDbType.TinyInt OrElse ty = OleDbType.UnsignedBigInt OrElse ty = OleDbType.UnsignedInt OrElse ty = OleDbType.UnsignedSmallInt OrElse ty = OleDbType.UnsignedTinyInt OrElse ty = OleDbType.BigInt) Then
                    PriColName.Add(dt.Rows(i)("COLUMN_NAME").ToString())
                    PriColType.Add("Number")
                ElseIf (ty = OleDbType.Date OrElse ty = OleDbType.DBDate OrElse ty = OleDbType.DBTimeStamp OrElse ty = OleDbType.Numeric) Then
                    PriColName.Add(dt.Rows(i)("COLUMN_NAME").ToString())
                    PriColType.Add("Date")
                ElseIf (ty = OleDbType.Currency) Then
                    PriColName.Add(dt.Rows(i)("COLUMN_NAME").ToString())
                    PriColType.Add("Currency")
                End If
            End If
        Next
        For k As Object = 0 To PriColName.Count - 1


                If PriColName(k) = SelCol Then
                    ColName = PriColName(k)
                    ColType = PriColType(k)
                    Exit For
            End If
        Next
        conn.Close()
        Return ColType
    End Function

    ''' <summary>
    ''' Under Option Compare Text each case matches regardless of letter case and returns the
    ''' canonical spelling, so "number" becomes "Number" and "TEXT" becomes "text"; any other value,
    ''' Nothing included, comes back unchanged.
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)
        Select Case (ttypeName)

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



    Private Sub lstAuthSecNumFlds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAuthSecNumFlds.SelectedIndexChanged
        ' A missing primary selection compares equal to "" in VB, so choosing a secondary field
        ' before a primary one stops here, with DialogResult reset to None.
        If lstAuthNumPriFlds.SelectedItem = "" Then
            DialogResult = DialogResult.None
            Exit Sub
        End If

        'For Secondary field

        SColType = CompSecFlds(lstAuthSecNumFlds.SelectedItem)   'SColType=Secondary Type
        pColType = CompPriFlds(lstAuthNumPriFlds.SelectedItem)     'Pcoltype= Primary type


        SColType = TyrpReturn(SColType)
        pColType = TyrpReturn(pColType)

        ' Operators are offered only when both fields have the same category and it is Number or
        ' Date; matching text fields or mismatched types leave CboInteger as it was.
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

        Dim strFaccbo As String = ""
        Dim Fields As String = lstAuthSecNumFlds.SelectedItem.ToString()


        ' Builds a comma list of the checked fields. For example, Amount and Qty give
        ' "Amount,Qty," and then "Amount,Qty" after the trim; this becomes DisplayGrpFlds below.
        For i As Integer = 0 To lvSelFlds.CheckedItems.Count - 1
            strFaccbo = strFaccbo + lvSelFlds.CheckedItems(i).ToString() + ","

        Next

        strFaccbo = strFaccbo.TrimEnd(CChar(","))   'For Display

        ' In default mode the Sum handling below is skipped, leaving DisplayFlds and
        ' DisplayGrpFlds unchanged.
        If Rb_Comp_Default.Checked Then
            Exit Sub
        End If

        ' Names listed in results mode already carry "SumOf", so no Sum term is added for them.
        If lstAuthSecNumFlds.SelectedItem.ToString().Contains("SumOf") Then

        Else
            ' For a field Amount this appends "Sum(Amount) As Amount,", after any term left by an
            ' earlier selection from this list is taken out. The trailing comma lets later fields
            ' follow.
            For Each PrevItem As Object In lstAuthSecNumFlds.Items
                DisplayFlds = Replace(DisplayFlds, "Sum(" & PrevItem.ToString() & ") As " & PrevItem.ToString() + ",", "")
            Next
            DisplayFlds = DisplayFlds + "Sum(" & lstAuthSecNumFlds.SelectedItem.ToString() & ") As " & lstAuthSecNumFlds.SelectedItem.ToString() + ","
            DisplayGrpFlds = strFaccbo
        End If
    End Sub

    ''' <summary>
    ''' Adds one condition each time an operator is chosen; choosing the same field on both sides
    ''' shows a message and adds nothing.
    ''' </summary>
    Private Sub CboInteger_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboInteger.SelectedIndexChanged
        If lstAuthNumPriFlds.SelectedItem = lstAuthSecNumFlds.SelectedItem Then
            MessageBox.Show("Selected fields are same. Please compare different fields", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = DialogResult.None
            Exit Sub
        End If

        ' The list is emptied first, so after this handler it holds at most the one condition
        ' built here.
        lstAuthMatchingNumFlds.Items.Clear()

        If Rb_Select.Checked = True Then

            If lstAuthSecNumFlds.SelectedItem Is Nothing Then
                MessageBox.Show("Select matching secondary field first", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = DialogResult.None
                Exit Sub
            End If

            ' Compares two fields. For example, primary Amount, operator > and secondary Total
            ' give "Amount > [Total]", with the brackets quoting the secondary name as an
            ' identifier.
            Dim Item1 As Object = lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " [" & lstAuthSecNumFlds.SelectedItem & "]"

            For i As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                If Item1 = lstAuthMatchingNumFlds.Items(i).ToString Then
                    Exit Sub
                End If
            Next
            lstAuthMatchingNumFlds.Items.Add(Item1)

        ElseIf Rb_Enter.Checked = True Then

            Dim Item2 As Object
            ' With Between both text boxes are used, so Amount, 10 and 20 give "Amount Between 10
            ' And 20"; any other operator uses only Txt_Entered, as in "Amount > 10". The entered
            ' text is inserted as typed.
            If CboInteger.SelectedItem.ToString = "Between" Then

                Item2 = lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " " & Txt_Entered.Text & " And " & Txt_EnteredTo.Text & ""
            Else
                Item2 = lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " " & Txt_Entered.Text & ""
            End If


            For i As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                If Item2 = lstAuthMatchingNumFlds.Items(i).ToString Then
                    Exit Sub
                End If
            Next
            lstAuthMatchingNumFlds.Items.Add(Item2)

        End If
    End Sub

    ''' <summary>
    ''' Removes the selected condition by its index; with no selection it only shows a message.
    ''' </summary>
    Private Sub btnNumRemove_Click(sender As Object, e As EventArgs) Handles btnNumRemove.Click
        If lstAuthMatchingNumFlds.SelectedItem = Nothing Then
            MessageBox.Show("Please Select the condition to remove", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim i1 As Integer = lstAuthMatchingNumFlds.SelectedIndex
        lstAuthMatchingNumFlds.Items.RemoveAt(i1)
    End Sub


    ''' <summary>
    ''' Runs on both checking and unchecking. It refills both lists with a "SumOf" name for each
    ''' checked field in lvSelFlds (Amount becomes SumOfAmount), then adds every entry of
    ''' Ary_Compute_Result, so the primary and secondary lists hold the same items. The result-mode
    ''' compute and condition buttons are checked only when this button becomes checked.
    ''' </summary>
    Private Sub Rb_Comp_FromResults_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Comp_FromResults.CheckedChanged
        lstAuthNumPriFlds.Items.Clear()
        lstAuthSecNumFlds.Items.Clear()

        Dim i As Integer = 0

        'ForPrimary Fields

        For i = 0 To lvSelFlds.Items.Count() - 1
            If (lvSelFlds.GetItemChecked(i)) Then
                lstAuthNumPriFlds.Items.Add("SumOf" & lvSelFlds.Items(i).ToString())
                lstAuthSecNumFlds.Items.Add("SumOf" & lvSelFlds.Items(i).ToString())
            End If
        Next

        For i = 0 To Ary_Compute_Result.Count - 1
            lstAuthNumPriFlds.Items.Add(Ary_Compute_Result(i))
            lstAuthSecNumFlds.Items.Add(Ary_Compute_Result(i))
        Next
        If Rb_Comp_FromResults.Checked Then
            Rb_ComputeFromResult.Checked = True
            Rb_ResultCondition.Checked = True
        End If
    End Sub

    Private Sub lstAuthNumPriFlds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAuthNumPriFlds.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' In default mode the primary list gets the checked fields as plain names. The secondary list
    ''' gets each field of gCFOrderFields found in gCFNum or gCFMoney, in gCFOrderFields order.
    ''' </summary>
    Private Sub Rb_Comp_Default_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Comp_Default.CheckedChanged
        lstAuthNumPriFlds.Items.Clear()
        lstAuthSecNumFlds.Items.Clear()

        For i As Integer = 0 To lvSelFlds.Items.Count() - 1
            If (lvSelFlds.GetItemChecked(i)) Then
                lstAuthNumPriFlds.Items.Add(lvSelFlds.Items(i).ToString())
            End If
        Next


        For i As Integer = 0 To gCFOrderFields.Count - 1
            If gCFNum.Contains(gCFOrderFields(i).ToString()) Then
                lstAuthSecNumFlds.Items.Add(gCFOrderFields(i))
            End If
            ' This is a separate If rather than ElseIf, so a field listed in both gCFNum and
            ' gCFMoney is added twice.
            If gCFMoney.Contains(gCFOrderFields(i).ToString()) Then
                lstAuthSecNumFlds.Items.Add(gCFOrderFields(i))
            End If
        Next
        If Rb_Comp_Default.Checked Then
            Rb_ComputeDefault.Checked = True
            Rb_DefaultCondition.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Acts only when the box is checked. It rebuilds Cls_Fld_Displays with the output column names
    ''' the current settings produce, then shows Frm_Classify_DisplayFields modally and disposes it.
    ''' Any exception while building the list is swallowed, and the dialog still opens with the
    ''' names added so far.
    ''' </summary>
    Private Sub Chk_DisplayFlds_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_DisplayFlds.CheckedChanged
        If Chk_DisplayFlds.Checked Then


            Dim DispTests As Frm_Classify_DisplayFields

            Try
                Cls_Fld_Displays.Clear()

                If cboAnalysisClassifyClassification.CheckedItems.Count = 0 Then

                Else
                    ' Each checked classification field adds three names; for example, Region
                    ' gives ClassifyOn_Region, CountOfRegion and PercentageOfRegion.
                    For i As Integer = 0 To cboAnalysisClassifyClassification.CheckedItems.Count - 1
                        Cls_Fld_Displays.Add("ClassifyOn_" + cboAnalysisClassifyClassification.CheckedItems(i).ToString())
                        Cls_Fld_Displays.Add("CountOf" & cboAnalysisClassifyClassification.CheckedItems(i).ToString)
                        Cls_Fld_Displays.Add("PercentageOf" & cboAnalysisClassifyClassification.CheckedItems(i).ToString)
                    Next
                End If

                If lvSelFlds.CheckedItems.Count = 0 Then

                Else

                    ' Each checked value field adds SumOf and PercentageOf names, plus AvgOf,
                    ' MinOf and MaxOf when Chk_AvgMaxMin is checked, so Amount with that box
                    ' checked adds five names.
                    For i As Integer = 0 To lvSelFlds.CheckedItems.Count - 1
                        Cls_Fld_Displays.Add("SumOf" + lvSelFlds.CheckedItems(i).ToString())
                        Cls_Fld_Displays.Add("PercentageOf" + lvSelFlds.CheckedItems(i).ToString())
                        If Chk_AvgMaxMin.Checked Then
                            Cls_Fld_Displays.Add("AvgOf" + lvSelFlds.CheckedItems(i).ToString())
                            Cls_Fld_Displays.Add("MinOf" + lvSelFlds.CheckedItems(i).ToString())
                            Cls_Fld_Displays.Add("MaxOf" + lvSelFlds.CheckedItems(i).ToString())
                        End If
                    Next

                End If

                If lstGrpSelFlds.CheckedItems.Count = 0 Then

                Else
                    ' Each checked grouping field adds its own name and a Cnt_ name.
                    For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        Cls_Fld_Displays.Add(lstGrpSelFlds.CheckedItems(i).ToString())
                        Cls_Fld_Displays.Add("Cnt_" + lstGrpSelFlds.CheckedItems(i).ToString())
                    Next
                End If

                If lstAuthMatchingNumFlds.Items.Count = 0 Then

                Else
                    ' When any condition exists, the currently selected secondary field name is
                    ' added once.
                    Cls_Fld_Displays.Add(lstAuthSecNumFlds.SelectedItem.ToString())
                End If
                If lstDifferenceFlds.Items.Count = 0 Then

                Else
                    ' Computed columns are named by position, Compute_Result1 to Compute_ResultN
                    ' for N entries in Ary_Compute_Result, and are added only when
                    ' lstDifferenceFlds has items.
                    For i As Integer = 0 To Ary_Compute_Result.Count - 1
                        Cls_Fld_Displays.Add("Compute_Result" & (i + 1))
                    Next
                End If


            Catch ex As Exception

            End Try
            DispTests = New Frm_Classify_DisplayFields()
            DispTests.ShowDialog()
            DispTests.Dispose()
        End If
    End Sub

End Class
