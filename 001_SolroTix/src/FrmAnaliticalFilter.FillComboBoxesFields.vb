' Fills eleven rows of field combo boxes with field names taken from four typed lists, tagging
' each name with a suffix of (N), (C), (D) or (S). When GFName is "ExtractFields", only names also
' found in ExtractFlds are offered. Each row's controls share a number at the end of their names,
' such as CboField3, CboValue3 and DTPicker3. The two handlers recover that number from the
' sender's name to reach the matching controls. A field pick passes its type tag and row number to
' FillFilterComboBox, and a date pick copies its text into that row's value box. Option Compare
' Text makes = comparisons between strings, such as the GFName test, ignore case.
Option Compare Text

Partial Public Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds items without clearing Items first, so a second call appends a second copy of every
    ''' name. Names go in by group: numeric, then money, then date, then string. Within each group
    ''' they keep their source list's order, and all eleven combos end up with the same list.
    ''' </summary>
    Private Sub FillComboBoxesFields()
        For num As Integer = 0 To gCFNum.Count - 1
            ' GFName is re-tested on each pass even though it does not change inside the loop.
            ' Under Option Compare Text, "extractfields" in any casing also selects the filtered
            ' branch.
            If GFName = "ExtractFields" Then

                ' In extract mode, a name missing from ExtractFlds is skipped in all eleven boxes,
                ' so the boxes stay identical to one another.
                If ExtractFlds.Contains(gCFNum(num)) Then

                    ' The " (N)" suffix is the tag that CboField1_SelectedIndexChanged later
                    ' searches for to decide which filter operators to load. For example, a
                    ' numeric field "Qty" shows as "Qty (N)".
                    CboField1.Items.Add(gCFNum(num) & " (N)")
                    CboField2.Items.Add(gCFNum(num) & " (N)")
                    CboField3.Items.Add(gCFNum(num) & " (N)")
                    CboField4.Items.Add(gCFNum(num) & " (N)")
                    CboField5.Items.Add(gCFNum(num) & " (N)")
                    CboField6.Items.Add(gCFNum(num) & " (N)")
                    CboField7.Items.Add(gCFNum(num) & " (N)")
                    CboField8.Items.Add(gCFNum(num) & " (N)")
                    CboField9.Items.Add(gCFNum(num) & " (N)")
                    CboField10.Items.Add(gCFNum(num) & " (N)")
                    CboField11.Items.Add(gCFNum(num) & " (N)")

                End If
            Else

                CboField1.Items.Add(gCFNum(num) & " (N)")
                CboField2.Items.Add(gCFNum(num) & " (N)")
                CboField3.Items.Add(gCFNum(num) & " (N)")
                CboField4.Items.Add(gCFNum(num) & " (N)")
                CboField5.Items.Add(gCFNum(num) & " (N)")
                CboField6.Items.Add(gCFNum(num) & " (N)")
                CboField7.Items.Add(gCFNum(num) & " (N)")
                CboField8.Items.Add(gCFNum(num) & " (N)")
                CboField9.Items.Add(gCFNum(num) & " (N)")
                CboField10.Items.Add(gCFNum(num) & " (N)")
                CboField11.Items.Add(gCFNum(num) & " (N)")

            End If


        Next
        ' Money fields follow the same extract-mode rule, tagged " (C)".
        For num As Integer = 0 To gCFMoney.Count - 1
            If GFName = "ExtractFields" Then
                If ExtractFlds.Contains(gCFMoney(num)) Then
                    CboField1.Items.Add(gCFMoney(num) & " (C)")
                    CboField2.Items.Add(gCFMoney(num) & " (C)")
                    CboField3.Items.Add(gCFMoney(num) & " (C)")
                    CboField4.Items.Add(gCFMoney(num) & " (C)")
                    CboField5.Items.Add(gCFMoney(num) & " (C)")
                    CboField6.Items.Add(gCFMoney(num) & " (C)")
                    CboField7.Items.Add(gCFMoney(num) & " (C)")
                    CboField8.Items.Add(gCFMoney(num) & " (C)")
                    CboField9.Items.Add(gCFMoney(num) & " (C)")
                    CboField10.Items.Add(gCFMoney(num) & " (C)")
                    CboField11.Items.Add(gCFMoney(num) & " (C)")
                End If
            Else

                CboField1.Items.Add(gCFMoney(num) & " (C)")
                CboField2.Items.Add(gCFMoney(num) & " (C)")
                CboField3.Items.Add(gCFMoney(num) & " (C)")
                CboField4.Items.Add(gCFMoney(num) & " (C)")
                CboField5.Items.Add(gCFMoney(num) & " (C)")
                CboField6.Items.Add(gCFMoney(num) & " (C)")
                CboField7.Items.Add(gCFMoney(num) & " (C)")
                CboField8.Items.Add(gCFMoney(num) & " (C)")
                CboField9.Items.Add(gCFMoney(num) & " (C)")
                CboField10.Items.Add(gCFMoney(num) & " (C)")
                CboField11.Items.Add(gCFMoney(num) & " (C)")
            End If

        Next
        ' Date fields are tagged " (D)"; the change handler passes this tag on to
        ' FillFilterComboBox.
        For num As Integer = 0 To gCFDate.Count - 1
            If GFName = "ExtractFields" Then
                If ExtractFlds.Contains(gCFDate(num)) Then
                    CboField1.Items.Add(gCFDate(num) & " (D)")
                    CboField2.Items.Add(gCFDate(num) & " (D)")
                    CboField3.Items.Add(gCFDate(num) & " (D)")
                    CboField4.Items.Add(gCFDate(num) & " (D)")
                    CboField5.Items.Add(gCFDate(num) & " (D)")
                    CboField6.Items.Add(gCFDate(num) & " (D)")
                    CboField7.Items.Add(gCFDate(num) & " (D)")
                    CboField8.Items.Add(gCFDate(num) & " (D)")
                    CboField9.Items.Add(gCFDate(num) & " (D)")
                    CboField10.Items.Add(gCFDate(num) & " (D)")
                    CboField11.Items.Add(gCFDate(num) & " (D)")
                End If
            Else
                CboField1.Items.Add(gCFDate(num) & " (D)")
                CboField2.Items.Add(gCFDate(num) & " (D)")
                CboField3.Items.Add(gCFDate(num) & " (D)")
                CboField4.Items.Add(gCFDate(num) & " (D)")
                CboField5.Items.Add(gCFDate(num) & " (D)")
                CboField6.Items.Add(gCFDate(num) & " (D)")
                CboField7.Items.Add(gCFDate(num) & " (D)")
                CboField8.Items.Add(gCFDate(num) & " (D)")
                CboField9.Items.Add(gCFDate(num) & " (D)")
                CboField10.Items.Add(gCFDate(num) & " (D)")
                CboField11.Items.Add(gCFDate(num) & " (D)")
            End If


        Next
        ' String fields come last, tagged " (S)".
        For num As Integer = 0 To gCFStr.Count - 1
            If GFName = "ExtractFields" Then
                If ExtractFlds.Contains(gCFStr(num)) Then
                    CboField1.Items.Add(gCFStr(num) & " (S)")
                    CboField2.Items.Add(gCFStr(num) & " (S)")
                    CboField3.Items.Add(gCFStr(num) & " (S)")
                    CboField4.Items.Add(gCFStr(num) & " (S)")
                    CboField5.Items.Add(gCFStr(num) & " (S)")
                    CboField6.Items.Add(gCFStr(num) & " (S)")
                    CboField7.Items.Add(gCFStr(num) & " (S)")
                    CboField8.Items.Add(gCFStr(num) & " (S)")
                    CboField9.Items.Add(gCFStr(num) & " (S)")
                    CboField10.Items.Add(gCFStr(num) & " (S)")
                    CboField11.Items.Add(gCFStr(num) & " (S)")
                End If
            Else
                CboField1.Items.Add(gCFStr(num) & " (S)")
                CboField2.Items.Add(gCFStr(num) & " (S)")
                CboField3.Items.Add(gCFStr(num) & " (S)")
                CboField4.Items.Add(gCFStr(num) & " (S)")
                CboField5.Items.Add(gCFStr(num) & " (S)")
                CboField6.Items.Add(gCFStr(num) & " (S)")
                CboField7.Items.Add(gCFStr(num) & " (S)")
                CboField8.Items.Add(gCFStr(num) & " (S)")
                CboField9.Items.Add(gCFStr(num) & " (S)")
                CboField10.Items.Add(gCFStr(num) & " (S)")
                CboField11.Items.Add(gCFStr(num) & " (S)")
            End If

        Next

        ' DropDownList stops typing in the field boxes, so their text is always one of the tagged
        ' items added above.
        CboField1.DropDownStyle = ComboBoxStyle.DropDownList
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

        ' Value boxes keep DropDown, so any value can be typed in as well as picked.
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


        ' All eleven date pickers start hidden. When one is shown and changed,
        ' DTPicker1_ValueChanged still writes its text into the value box.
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


        ' Filter boxes are likewise limited to the items FillFilterComboBox puts in them.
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

    ''' <summary>
    ''' One handler serves all eleven pickers. It rebuilds the row number from the sender's name
    ''' instead of using a separate handler per row.
    ''' </summary>
    Private Sub DTPicker1_ValueChanged(sender As Object, e As EventArgs) Handles DTPicker8.ValueChanged, DTPicker4.ValueChanged, DTPicker9.ValueChanged, DTPicker6.ValueChanged, DTPicker7.ValueChanged, DTPicker5.ValueChanged, DTPicker3.ValueChanged, DTPicker1.ValueChanged, DTPicker11.ValueChanged, DTPicker2.ValueChanged, DTPicker10.ValueChanged
        Dim ONameDTP As Control
        Dim ONameCboValue As Control
        ' sender is typed Object, so .name is resolved late at run time.
        Dim Tex As String = sender.name
        ' Stripping the prefix leaves just the row number. For example, "DTPicker7" becomes "7",
        ' which leads to DTPicker7 and CboValue7.
        Tex = Tex.Replace("DTPicker", "")
        ONameDTP = FindControl(Me, "DTPicker" & Tex)
        ONameCboValue = FindControl(Me, "CboValue" & Tex)
        ' The picker's display text, in its current format, becomes the value box text. The value
        ' box therefore holds a string, not a Date.
        ONameCboValue.Text = ONameDTP.Text
    End Sub

    ''' <summary>
    ''' One handler covers all eleven field boxes. It also fires when the selection changes in code,
    ''' not only when the user picks an item.
    ''' </summary>
    Private Sub CboField1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboField8.SelectedIndexChanged, CboField4.SelectedIndexChanged, CboField9.SelectedIndexChanged, CboField6.SelectedIndexChanged, CboField7.SelectedIndexChanged, CboField5.SelectedIndexChanged, CboField3.SelectedIndexChanged, CboField1.SelectedIndexChanged, CboField11.SelectedIndexChanged, CboField2.SelectedIndexChanged, CboField10.SelectedIndexChanged
        Dim t As String = sender.name
        Dim NameDescrip As String = sender.text
        ' The row number comes from the control name. For example, "CboField10" becomes "10" and
        ' CInt gives 10. A control name without a trailing number would make CInt throw.
        Dim num As Integer = CInt(t.Replace("CboField", ""))
        ' The tags are tested in the order N, C, D, S with String.Contains, which searches the
        ' whole text and is not affected by Option Compare Text. A field name that itself contains
        ' an earlier tag would be classed by that tag. If the text carries no tag, for example
        ' when the selection is cleared, no filter list is filled.
        If NameDescrip.Contains("(N)") Then
            FillFilterComboBox("(N)", num)
        ElseIf NameDescrip.Contains("(C)") Then
            FillFilterComboBox("(C)", num)
        ElseIf NameDescrip.Contains("(D)") Then
            FillFilterComboBox("(D)", num)
        ElseIf NameDescrip.Contains("(S)") Then
            FillFilterComboBox("(S)", num)
        End If
    End Sub


End Class
