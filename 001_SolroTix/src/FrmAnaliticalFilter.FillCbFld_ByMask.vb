' Fills the eleven field-selection rows of the analytical filter form, in one of two variants,
' each row being a CboField, CboValue and CboFilter combo box with the same number suffix. Each
' variant appends the names held in the shared global collections to every CboField list, tagging
' each name with a type letter in parentheses, then adds its own fixed entries and sets the
' drop-down styles. Neither variant clears the lists first, so the form expects only one of them
' to run, once, on empty combo boxes; a second call appends a full second copy of every entry.
' Because items are only appended, a name's index depends on how many names the earlier
' collections hold.
Partial Public Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Variant without date fields: numeric, money and string names, then "Format Character" and
    ''' "Field Length". For example, with 2 numeric, 1 money and 3 string names, each field list
    ''' gets 8 entries, with "Format Character (S)" at index 6 and "Field Length (N)" at index 7.
    ''' The DTPicker controls are left as they are.
    ''' </summary>
    Private Sub FillCbFld_IdentifyFormat()
        ' A collection with Count 0 gives an upper bound of -1, so the loop body never runs and
        ' that group is absent from the lists. The " (N)" suffix is part of the item text, so
        ' SelectedItem returns the name together with its tag.
        For i As Integer = 0 To gCFNum.Count - 1
            Me.CboField1.Items.Add(gCFNum(i) & " (N)")
            Me.CboField2.Items.Add(gCFNum(i) & " (N)")
            Me.CboField3.Items.Add(gCFNum(i) & " (N)")
            Me.CboField4.Items.Add(gCFNum(i) & " (N)")
            Me.CboField5.Items.Add(gCFNum(i) & " (N)")
            Me.CboField6.Items.Add(gCFNum(i) & " (N)")
            Me.CboField7.Items.Add(gCFNum(i) & " (N)")
            Me.CboField8.Items.Add(gCFNum(i) & " (N)")
            Me.CboField9.Items.Add(gCFNum(i) & " (N)")
            Me.CboField10.Items.Add(gCFNum(i) & " (N)")
            Me.CboField11.Items.Add(gCFNum(i) & " (N)")
        Next

        ' Money names come after every numeric name and carry " (C)".
        For x As Integer = 0 To gCFMoney.Count - 1
            Me.CboField1.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField2.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField3.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField4.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField5.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField6.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField7.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField8.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField9.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField10.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField11.Items.Add(gCFMoney(x) & " (C)")
        Next

        ' String names come after the numeric and money groups.
        For i As Integer = 0 To gCFStr.Count - 1
            Me.CboField1.Items.Add(gCFStr(i) & " (S)")
            Me.CboField2.Items.Add(gCFStr(i) & " (S)")
            Me.CboField3.Items.Add(gCFStr(i) & " (S)")
            Me.CboField4.Items.Add(gCFStr(i) & " (S)")
            Me.CboField5.Items.Add(gCFStr(i) & " (S)")
            Me.CboField6.Items.Add(gCFStr(i) & " (S)")
            Me.CboField7.Items.Add(gCFStr(i) & " (S)")
            Me.CboField8.Items.Add(gCFStr(i) & " (S)")
            Me.CboField9.Items.Add(gCFStr(i) & " (S)")
            Me.CboField10.Items.Add(gCFStr(i) & " (S)")
            Me.CboField11.Items.Add(gCFStr(i) & " (S)")
        Next
        ' These two fixed entries are added after all collection names, so they are always the
        ' last two items in each field list.
        Me.CboField1.Items.Add("Format Character (S)")
        Me.CboField1.Items.Add("Field Length (N)")
        Me.CboField2.Items.Add("Format Character (S)")
        Me.CboField2.Items.Add("Field Length (N)")
        Me.CboField3.Items.Add("Format Character (S)")
        Me.CboField3.Items.Add("Field Length (N)")
        Me.CboField4.Items.Add("Format Character (S)")
        Me.CboField4.Items.Add("Field Length (N)")
        Me.CboField5.Items.Add("Format Character (S)")
        Me.CboField5.Items.Add("Field Length (N)")
        Me.CboField6.Items.Add("Format Character (S)")
        Me.CboField6.Items.Add("Field Length (N)")
        Me.CboField7.Items.Add("Format Character (S)")
        Me.CboField7.Items.Add("Field Length (N)")
        Me.CboField8.Items.Add("Format Character (S)")
        Me.CboField8.Items.Add("Field Length (N)")
        Me.CboField9.Items.Add("Format Character (S)")
        Me.CboField9.Items.Add("Field Length (N)")
        Me.CboField10.Items.Add("Format Character (S)")
        Me.CboField10.Items.Add("Field Length (N)")
        Me.CboField11.Items.Add("Format Character (S)")
        Me.CboField11.Items.Add("Field Length (N)")

        ' DropDownList allows only a choice from the list, so a field combo can hold only one of
        ' the tagged names added above.
        Me.CboField1.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField2.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField3.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField4.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField5.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField6.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField7.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField8.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField9.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField10.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField11.DropDownStyle = ComboBoxStyle.DropDownList

        ' DropDown keeps the value combos editable, so the user can type a comparison value that
        ' is not in their lists.
        Me.CboValue1.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue2.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue3.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue4.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue5.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue6.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue7.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue8.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue9.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue10.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue11.DropDownStyle = ComboBoxStyle.DropDown

        ' The filter combos also become pick-only; this method adds no items to them.
        Me.CboFilter1.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter2.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter3.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter4.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter5.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter6.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter7.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter8.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter9.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter10.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter11.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub


    ''' <summary>
    ''' Same layout as the variant above, plus date names tagged " (D)" between the money and string
    ''' groups, and a single "OutOfMask (S)" entry in place of the two format entries. For example,
    ''' with 2 numeric, 1 money, 0 date and 3 string names, each field list gets 2+1+0+3+1 = 7
    ''' entries, and "OutOfMask (S)" sits at index 6.
    ''' </summary>
    Private Sub FillCbFld_ByMask()
        ' Numeric names come first, so their indexes start at 0 in every field combo.
        For i As Integer = 0 To gCFNum.Count - 1
            Me.CboField1.Items.Add(gCFNum(i) & " (N)")
            Me.CboField2.Items.Add(gCFNum(i) & " (N)")
            Me.CboField3.Items.Add(gCFNum(i) & " (N)")
            Me.CboField4.Items.Add(gCFNum(i) & " (N)")
            Me.CboField5.Items.Add(gCFNum(i) & " (N)")
            Me.CboField6.Items.Add(gCFNum(i) & " (N)")
            Me.CboField7.Items.Add(gCFNum(i) & " (N)")
            Me.CboField8.Items.Add(gCFNum(i) & " (N)")
            Me.CboField9.Items.Add(gCFNum(i) & " (N)")
            Me.CboField10.Items.Add(gCFNum(i) & " (N)")
            Me.CboField11.Items.Add(gCFNum(i) & " (N)")
        Next

        For x As Integer = 0 To gCFMoney.Count - 1
            Me.CboField1.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField2.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField3.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField4.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField5.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField6.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField7.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField8.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField9.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField10.Items.Add(gCFMoney(x) & " (C)")
            Me.CboField11.Items.Add(gCFMoney(x) & " (C)")
        Next

        ' Date names are inserted here, so every string name and the trailing fixed entry shift
        ' down by gCFDate.Count compared with a list built without dates.
        For y As Integer = 0 To gCFDate.Count - 1
            Me.CboField1.Items.Add(gCFDate(y) & " (D)")
            Me.CboField2.Items.Add(gCFDate(y) & " (D)")
            Me.CboField3.Items.Add(gCFDate(y) & " (D)")
            Me.CboField4.Items.Add(gCFDate(y) & " (D)")
            Me.CboField5.Items.Add(gCFDate(y) & " (D)")
            Me.CboField6.Items.Add(gCFDate(y) & " (D)")
            Me.CboField7.Items.Add(gCFDate(y) & " (D)")
            Me.CboField8.Items.Add(gCFDate(y) & " (D)")
            Me.CboField9.Items.Add(gCFDate(y) & " (D)")
            Me.CboField10.Items.Add(gCFDate(y) & " (D)")
            Me.CboField11.Items.Add(gCFDate(y) & " (D)")
        Next

        For i As Integer = 0 To gCFStr.Count - 1
            Me.CboField1.Items.Add(gCFStr(i) & " (S)")
            Me.CboField2.Items.Add(gCFStr(i) & " (S)")
            Me.CboField3.Items.Add(gCFStr(i) & " (S)")
            Me.CboField4.Items.Add(gCFStr(i) & " (S)")
            Me.CboField5.Items.Add(gCFStr(i) & " (S)")
            Me.CboField6.Items.Add(gCFStr(i) & " (S)")
            Me.CboField7.Items.Add(gCFStr(i) & " (S)")
            Me.CboField8.Items.Add(gCFStr(i) & " (S)")
            Me.CboField9.Items.Add(gCFStr(i) & " (S)")
            Me.CboField10.Items.Add(gCFStr(i) & " (S)")
            Me.CboField11.Items.Add(gCFStr(i) & " (S)")
        Next

        ' Added once per combo after all collection names, so it is always the last item.
        Me.CboField1.Items.Add("OutOfMask (S)")
        Me.CboField2.Items.Add("OutOfMask (S)")
        Me.CboField3.Items.Add("OutOfMask (S)")
        Me.CboField4.Items.Add("OutOfMask (S)")
        Me.CboField5.Items.Add("OutOfMask (S)")
        Me.CboField6.Items.Add("OutOfMask (S)")
        Me.CboField7.Items.Add("OutOfMask (S)")
        Me.CboField8.Items.Add("OutOfMask (S)")
        Me.CboField9.Items.Add("OutOfMask (S)")
        Me.CboField10.Items.Add("OutOfMask (S)")
        Me.CboField11.Items.Add("OutOfMask (S)")

        ' The field combos take only listed entries, which keeps each selection to a tagged name
        ' or "OutOfMask (S)".
        Me.CboField1.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField2.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField3.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField4.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField5.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField6.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField7.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField8.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField9.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField10.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboField11.DropDownStyle = ComboBoxStyle.DropDownList

        ' The value combos stay editable for typed-in comparison values.
        Me.CboValue1.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue2.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue3.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue4.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue5.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue6.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue7.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue8.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue9.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue10.DropDownStyle = ComboBoxStyle.DropDown
        Me.CboValue11.DropDownStyle = ComboBoxStyle.DropDown

        ' All eleven date pickers start hidden here, even when date names were added above. The
        ' other variant never changes their Visible state.
        Me.DTPicker1.Visible = False
        Me.DTPicker2.Visible = False
        Me.DTPicker3.Visible = False
        Me.DTPicker4.Visible = False
        Me.DTPicker5.Visible = False
        Me.DTPicker6.Visible = False
        Me.DTPicker7.Visible = False
        Me.DTPicker8.Visible = False
        Me.DTPicker9.Visible = False
        Me.DTPicker10.Visible = False
        Me.DTPicker11.Visible = False

        ' The filter combos are set to pick-only in this variant too, and again no items are added
        ' to them here.
        Me.CboFilter1.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter2.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter3.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter4.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter5.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter6.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter7.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter8.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter9.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter10.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CboFilter11.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub

End Class
