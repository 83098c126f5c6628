' Builds the choice lists of the eleven CboField combo boxes from three comma-separated field
' lists and a count held in GlobalVariable1, then sets the style of the field, value and filter
' combos and hides the date pickers. Each field list is first split into its own ArrayList, and
' the lists are then expanded into labelled items in a fixed order: SecondaryFld, FirstFld,
' GroupFld, then the Compute_Result entries. Every item text ends in " (N)" or " (S)", and that
' tag stays part of the text a selection returns.
Option Compare Text

Partial Public Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form

    '------------------------------------------------
    'Funzione di Caricamento campi nelle Combobox
    '------------------------------------------------
    Private Sub FillComboBoxesFields_ResultForm()
        ' These lists keep the split names in their original order, and that order decides the
        ' item order in every combo: MyArrayNm takes SecondaryFld, MyArrayS takes FirstFld and
        ' MyArrayG takes GroupFld.
        Dim MyArrayNm As New ArrayList
        Dim MyArrayS As New ArrayList
        Dim MyArrayG As New ArrayList

        ' Split keeps empty pieces and spaces, so "Qty, Cost," gives "Qty", " Cost" and "", and
        ' each piece becomes a label. If SecondaryFld is Nothing, Split throws and the empty Catch
        ' leaves MyArrayNm empty, so no SumOf items are added.
        Try
            Dim words As String() = GlobalVariable1.SecondaryFld.Split(New Char() {","c})
            Dim word As String
            Dim ss As Integer
            For ss = 0 To words.Length - 1
                MyArrayNm.Add(words(ss))
            Next
        Catch ex As Exception

        End Try

        ' This block works the same way on FirstFld. If FirstFld is Nothing, no ClassifyOn_ or
        ' CountOf items are added.
        Try
            Dim words As String() = GlobalVariable1.FirstFld.Split(New Char() {","c})
            Dim word As String
            Dim cc As Integer
            For cc = 0 To words.Length - 1
                MyArrayS.Add(words(cc))
            Next
        Catch ex As Exception
        End Try

        ' This block works the same way on GroupFld. If GroupFld is Nothing, no plain group or
        ' Cnt_ items are added.
        Try
            Dim words As String() = GlobalVariable1.GroupFld.Split(New Char() {","c})
            Dim word As String
            Dim gg As Integer
            For gg = 0 To words.Length - 1
                MyArrayG.Add(words(gg))
            Next
        Catch ex As Exception
        End Try

        ' Nothing clears the Items collections first, so a second call adds every entry again as a
        ' duplicate. Here each secondary name gets a single numeric item in all eleven combos, so
        ' "Qty" becomes "SumOfQty (N)".
        For i = 0 To MyArrayNm.Count - 1
            CboField1.Items.Add(("SumOf" & MyArrayNm(i)) & " (N)")
            CboField2.Items.Add(("SumOf" & MyArrayNm(i)) & " (N)")
            CboField3.Items.Add(("SumOf" & MyArrayNm(i)) & " (N)")
            CboField4.Items.Add(("SumOf" & MyArrayNm(i)) & " (N)")
            CboField5.Items.Add(("SumOf" & MyArrayNm(i)) & " (N)")
            CboField6.Items.Add(("SumOf" & MyArrayNm(i)) & " (N)")
            CboField7.Items.Add(("SumOf" & MyArrayNm(i)) & " (N)")
            CboField8.Items.Add(("SumOf" & MyArrayNm(i)) & " (N)")
            CboField9.Items.Add(("SumOf" & MyArrayNm(i)) & " (N)")
            CboField10.Items.Add(("SumOf" & MyArrayNm(i)) & " (N)")
            CboField11.Items.Add(("SumOf" & MyArrayNm(i)) & " (N)")
        Next

        ' Each FirstFld name adds two items per combo in this order: "ClassifyOn_Name (S)", then
        ' "CountOfName (N)". Two names therefore add four interleaved items to each combo.
        For j = 0 To MyArrayS.Count - 1
            CboField1.Items.Add((("ClassifyOn_") & MyArrayS(j)) & " (S)")
            CboField1.Items.Add(("CountOf" & MyArrayS(j)) & " (N)")
            CboField2.Items.Add((("ClassifyOn_") & MyArrayS(j)) & " (S)")
            CboField2.Items.Add(("CountOf" & MyArrayS(j)) & " (N)")
            CboField3.Items.Add((("ClassifyOn_") & MyArrayS(j)) & " (S)")
            CboField3.Items.Add(("CountOf" & MyArrayS(j)) & " (N)")
            CboField4.Items.Add((("ClassifyOn_") & MyArrayS(j)) & " (S)")
            CboField4.Items.Add(("CountOf" & MyArrayS(j)) & " (N)")
            CboField5.Items.Add((("ClassifyOn_") & MyArrayS(j)) & " (S)")
            CboField5.Items.Add(("CountOf" & MyArrayS(j)) & " (N)")
            CboField6.Items.Add((("ClassifyOn_") & MyArrayS(j)) & " (S)")
            CboField6.Items.Add(("CountOf" & MyArrayS(j)) & " (N)")
            CboField7.Items.Add((("ClassifyOn_") & MyArrayS(j)) & " (S)")
            CboField7.Items.Add(("CountOf" & MyArrayS(j)) & " (N)")
            CboField8.Items.Add((("ClassifyOn_") & MyArrayS(j)) & " (S)")
            CboField8.Items.Add(("CountOf" & MyArrayS(j)) & " (N)")
            CboField9.Items.Add((("ClassifyOn_") & MyArrayS(j)) & " (S)")
            CboField9.Items.Add(("CountOf" & MyArrayS(j)) & " (N)")
            CboField10.Items.Add((("ClassifyOn_") & MyArrayS(j)) & " (S)")
            CboField10.Items.Add(("CountOf" & MyArrayS(j)) & " (N)")
            CboField11.Items.Add((("ClassifyOn_") & MyArrayS(j)) & " (S)")
            CboField11.Items.Add(("CountOf" & MyArrayS(j)) & " (N)")
        Next

        ' GroupFld names are added unprefixed with the (S) tag, each followed by its "Cnt_"
        ' counterpart tagged (N).
        For jj = 0 To MyArrayG.Count - 1
            CboField1.Items.Add(MyArrayG(jj) & " (S)")
            CboField1.Items.Add(("Cnt_" & MyArrayG(jj)) & " (N)")
            CboField2.Items.Add(MyArrayG(jj) & " (S)")
            CboField2.Items.Add(("Cnt_" & MyArrayG(jj)) & " (N)")
            CboField3.Items.Add(MyArrayG(jj) & " (S)")
            CboField3.Items.Add(("Cnt_" & MyArrayG(jj)) & " (N)")
            CboField4.Items.Add(MyArrayG(jj) & " (S)")
            CboField4.Items.Add(("Cnt_" & MyArrayG(jj)) & " (N)")
            CboField5.Items.Add(MyArrayG(jj) & " (S)")
            CboField5.Items.Add(("Cnt_" & MyArrayG(jj)) & " (N)")
            CboField6.Items.Add(MyArrayG(jj) & " (S)")
            CboField6.Items.Add(("Cnt_" & MyArrayG(jj)) & " (N)")
            CboField7.Items.Add(MyArrayG(jj) & " (S)")
            CboField7.Items.Add(("Cnt_" & MyArrayG(jj)) & " (N)")
            CboField8.Items.Add(MyArrayG(jj) & " (S)")
            CboField8.Items.Add(("Cnt_" & MyArrayG(jj)) & " (N)")
            CboField9.Items.Add(MyArrayG(jj) & " (S)")
            CboField9.Items.Add(("Cnt_" & MyArrayG(jj)) & " (N)")
            CboField10.Items.Add(MyArrayG(jj) & " (S)")
            CboField10.Items.Add(("Cnt_" & MyArrayG(jj)) & " (N)")
            CboField11.Items.Add(MyArrayG(jj) & " (S)")
            CboField11.Items.Add(("Cnt_" & MyArrayG(jj)) & " (N)")

        Next

        ' When ClassifyDiff is compared with Nothing, an empty string also counts as unset, and in
        ' that case no Compute_Result items are added.
        If GlobalVariable1.ClassifyDiff = Nothing Then
        Else
            ' A value of "3" adds Compute_Result1 through Compute_Result3 (N) to each combo, and
            ' zero or a negative number adds none. Non-numeric text makes Integer.Parse throw, and
            ' because no Catch surrounds this loop the exception reaches the caller after the
            ' earlier items have already been added.
            For v = 1 To Integer.Parse(GlobalVariable1.ClassifyDiff)
                CboField1.Items.Add("Compute_Result" & v & " (N)")
                CboField2.Items.Add("Compute_Result" & v & " (N)")
                CboField3.Items.Add("Compute_Result" & v & " (N)")
                CboField4.Items.Add("Compute_Result" & v & " (N)")
                CboField5.Items.Add("Compute_Result" & v & " (N)")
                CboField6.Items.Add("Compute_Result" & v & " (N)")
                CboField7.Items.Add("Compute_Result" & v & " (N)")
                CboField8.Items.Add("Compute_Result" & v & " (N)")
                CboField9.Items.Add("Compute_Result" & v & " (N)")
                CboField10.Items.Add("Compute_Result" & v & " (N)")
                CboField11.Items.Add("Compute_Result" & v & " (N)")
            Next

        End If


        '//Impostazioni Filtri
        CboField1.DropDownStyle = ComboBoxStyle.DropDownList
        ' The field combos are set to DropDownList, so the user can only pick one of the generated
        ' labels and cannot type free text.
        CboField2.DropDownStyle = ComboBoxStyle.DropDownList
        CboField3.DropDownStyle = ComboBoxStyle.DropDownList
        CboField4.DropDownStyle = ComboBoxStyle.DropDownList
        CboField5.DropDownStyle = ComboBoxStyle.DropDownList
        CboField6.DropDownStyle = ComboBoxStyle.DropDownList
        CboField7.DropDownStyle = ComboBoxStyle.DropDownList
        CboField8.DropDownStyle = ComboBoxStyle.DropDownList
        CboField9.DropDownStyle = ComboBoxStyle.DropDownList
        CboField10.DropDownStyle = ComboBoxStyle.DropDownList
        CboField11.DropDownStyle = ComboBoxStyle.DropDownList

        ' The value combos stay editable (DropDown), so a value can be typed even when it is not
        ' in the list.
        CboValue1.DropDownStyle = ComboBoxStyle.DropDown
        CboValue2.DropDownStyle = ComboBoxStyle.DropDown
        CboValue3.DropDownStyle = ComboBoxStyle.DropDown
        CboValue4.DropDownStyle = ComboBoxStyle.DropDown
        CboValue5.DropDownStyle = ComboBoxStyle.DropDown
        CboValue6.DropDownStyle = ComboBoxStyle.DropDown
        CboValue7.DropDownStyle = ComboBoxStyle.DropDown
        CboValue8.DropDownStyle = ComboBoxStyle.DropDown
        CboValue9.DropDownStyle = ComboBoxStyle.DropDown
        CboValue10.DropDownStyle = ComboBoxStyle.DropDown
        CboValue11.DropDownStyle = ComboBoxStyle.DropDown

        ' All eleven date pickers start hidden. This method never shows them again.
        DTPicker1.Visible = False
        DTPicker2.Visible = False
        DTPicker3.Visible = False
        DTPicker4.Visible = False
        DTPicker5.Visible = False
        DTPicker6.Visible = False
        DTPicker7.Visible = False
        DTPicker8.Visible = False
        DTPicker9.Visible = False
        DTPicker10.Visible = False
        DTPicker11.Visible = False

        ' The filter combos are list-only as well, but this method adds no items to them, so their
        ' choices must already be present or be filled elsewhere.
        CboFilter1.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter2.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter3.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter4.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter5.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter6.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter7.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter8.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter9.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter10.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter11.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub

End Class
