' Fills the field lists of the eleven filter rows on the analytical filter form with selectable
' column names, each marked " (N)" or " (S)". The names come from the comma-separated strings
' GroupFld, FirstFld and SecondaryFld, plus a count taken from ClassifyDiff. FillCbFld_Numeric and
' FillCbFld_Quick are two separate ways of building these lists from the same strings. Both end by
' setting the same control states: field and filter boxes become pick-only, value boxes stay
' editable, and date pickers are hidden. Neither method clears the lists, so each call appends to
' whatever the combo boxes already hold.
Option Compare Text
Imports System.Data.OleDb
Imports PRISAREX_GRD
Imports PRISAREX_TabControl
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class FrmAnaliticalFilter
    Inherits Form

#Region "Functional"

    ''' <summary>
    ''' Builds each field list from three fixed numeric entries, followed by a string entry and a
    ''' Cnt_ entry for each GroupFld name. FirstFld and SecondaryFld are used whole, not split, so a
    ''' comma inside them ends up inside the entry text. For example, GroupFld "Region,Type" gives
    ''' seven items per box: the three fixed ones, then "Region (S)", "Cnt_Region (N)", "Type (S)",
    ''' "Cnt_Type (N)".
    ''' </summary>
    Private Sub FillCbFld_Numeric()
        Dim ArOrg As New System.Collections.ArrayList
        Dim tmp As String()
        Dim i%
        ' If GroupFld is Nothing, Split throws, the exception is swallowed and ArOrg stays empty,
        ' so only the three fixed entries are listed. An empty GroupFld does not leave it empty:
        ' splitting "" yields one empty element, which produces " (S)" and "Cnt_ (N)".
        Try
            tmp = GroupFld.Split(",")
            For i = 0 To tmp.Length - 1
                ArOrg.Add(tmp(i))
            Next i
        Catch ex As Exception
        End Try

        ' The three fixed entries come first and in the same order in every box, so a given index
        ' means the same field in all eleven rows.
        CboField1.Items.Add("Count_" + FirstFld + " (N)")
        CboField1.Items.Add("Sum_" + SecondaryFld + " (N)")
        CboField1.Items.Add("StrataNo (N)")

        CboField2.Items.Add("Count_" + FirstFld + " (N)")
        CboField2.Items.Add("Sum_" + SecondaryFld + " (N)")
        CboField2.Items.Add("StrataNo (N)")

        CboField3.Items.Add("Count_" + FirstFld + " (N)")
        CboField3.Items.Add("Sum_" + SecondaryFld + " (N)")
        CboField3.Items.Add("StrataNo (N)")

        CboField4.Items.Add("Count_" + FirstFld + " (N)")
        CboField4.Items.Add("Sum_" + SecondaryFld + " (N)")
        CboField4.Items.Add("StrataNo (N)")

        CboField5.Items.Add("Count_" + FirstFld + " (N)")
        CboField5.Items.Add("Sum_" + SecondaryFld + " (N)")
        CboField5.Items.Add("StrataNo (N)")

        CboField6.Items.Add("Count_" + FirstFld + " (N)")
        CboField6.Items.Add("Sum_" + SecondaryFld + " (N)")
        CboField6.Items.Add("StrataNo (N)")

        CboField7.Items.Add("Count_" + FirstFld + " (N)")
        CboField7.Items.Add("Sum_" + SecondaryFld + " (N)")
        CboField7.Items.Add("StrataNo (N)")

        CboField8.Items.Add("Count_" + FirstFld + " (N)")
        CboField8.Items.Add("Sum_" + SecondaryFld + " (N)")
        CboField8.Items.Add("StrataNo (N)")

        CboField9.Items.Add("Count_" + FirstFld + " (N)")
        CboField9.Items.Add("Sum_" + SecondaryFld + " (N)")
        CboField9.Items.Add("StrataNo (N)")

        CboField10.Items.Add("Count_" + FirstFld + " (N)")
        CboField10.Items.Add("Sum_" + SecondaryFld + " (N)")
        CboField10.Items.Add("StrataNo (N)")

        CboField11.Items.Add("Count_" + FirstFld + " (N)")
        CboField11.Items.Add("Sum_" + SecondaryFld + " (N)")
        CboField11.Items.Add("StrataNo (N)")


        ' Each group name adds a pair to every box in the same pass: the name itself as a string
        ' field, then its Cnt_ counterpart as a numeric field.
        For i = 0 To ArOrg.Count - 1

            CboField1.Items.Add(ArOrg(i) & " (S)")
            CboField1.Items.Add("Cnt_" & ArOrg(i) & " (N)")

            CboField2.Items.Add(ArOrg(i) & " (S)")
            CboField2.Items.Add("Cnt_" & ArOrg(i) & " (N)")

            CboField3.Items.Add(ArOrg(i) & " (S)")
            CboField3.Items.Add("Cnt_" & ArOrg(i) & " (N)")

            CboField4.Items.Add(ArOrg(i) & " (S)")
            CboField4.Items.Add("Cnt_" & ArOrg(i) & " (N)")

            CboField5.Items.Add(ArOrg(i) & " (S)")
            CboField5.Items.Add("Cnt_" & ArOrg(i) & " (N)")

            CboField6.Items.Add(ArOrg(i) & " (S)")
            CboField6.Items.Add("Cnt_" & ArOrg(i) & " (N)")

            CboField7.Items.Add(ArOrg(i) & " (S)")
            CboField7.Items.Add("Cnt_" & ArOrg(i) & " (N)")

            CboField8.Items.Add(ArOrg(i) & " (S)")
            CboField8.Items.Add("Cnt_" & ArOrg(i) & " (N)")

            CboField9.Items.Add(ArOrg(i) & " (S)")
            CboField9.Items.Add("Cnt_" & ArOrg(i) & " (N)")


            CboField10.Items.Add(ArOrg(i) & " (S)")
            CboField10.Items.Add("Cnt_" & ArOrg(i) & " (N)")

            CboField11.Items.Add(ArOrg(i) & " (S)")
            CboField11.Items.Add("Cnt_" & ArOrg(i) & " (N)")

        Next

        ' DropDownList limits the field boxes to the listed names, so a selected text always ends
        ' in one of the suffixes added above.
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

        ' Value boxes stay as DropDown, so the user can type a value that is not in the list.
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

        ' Only (N) and (S) entries are added here, so the date pickers are hidden.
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

        ' Filter boxes are also made pick-only; their items are not added in this method.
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
    ''' Builds each field list in this order: each SecondaryFld name as a plain numeric field; a
    ''' Count_ and a Total_ entry for each FirstFld name; a string entry and a Cnt_ entry for each
    ''' GroupFld name; then Compute_Result1 up to Compute_ResultN, where N comes from ClassifyDiff.
    ''' For example, SecondaryFld "Amt", FirstFld "A,B", GroupFld "G" and ClassifyDiff "2" give nine
    ''' items per box: "Amt (N)", "Count_A (N)", "Total_A (N)", "Count_B (N)", "Total_B (N)", "G
    ''' (S)", "Cnt_G (N)", "Compute_Result1 (N)", "Compute_Result2 (N)".
    ''' </summary>
    Private Sub FillCbFld_Quick()
        Dim ArOrg As New System.Collections.ArrayList
        Dim ArOthe As New System.Collections.ArrayList
        Dim ArGroup As New System.Collections.ArrayList
        Dim tmp As String()
        Dim i%
        ' Each source string is split in its own Try, so a Nothing in one of them empties only its
        ' own list and the other two are still filled.
        Try
            tmp = SecondaryFld.Split(",")
            For i = 0 To tmp.Length - 1
                ArOrg.Add(tmp(i))
            Next i
        Catch ex As Exception
        End Try

        Try
            tmp = FirstFld.Split(",")
            For i = 0 To tmp.Length - 1
                ArOthe.Add(tmp(i))
            Next i
        Catch ex As Exception
        End Try

        Try
            tmp = GroupFld.Split(",")
            For i = 0 To tmp.Length - 1
                ArGroup.Add(tmp(i))
            Next i
        Catch ex As Exception
        End Try


        ' Every entry is added to all eleven boxes in the same iteration, which keeps the boxes
        ' identical in content and order.
        For i = 0 To ArOrg.Count - 1
            CboField1.Items.Add(ArOrg(i) & " (N)")
            CboField2.Items.Add(ArOrg(i) & " (N)")
            CboField3.Items.Add(ArOrg(i) & " (N)")
            CboField4.Items.Add(ArOrg(i) & " (N)")
            CboField5.Items.Add(ArOrg(i) & " (N)")
            CboField6.Items.Add(ArOrg(i) & " (N)")
            CboField7.Items.Add(ArOrg(i) & " (N)")
            CboField8.Items.Add(ArOrg(i) & " (N)")
            CboField9.Items.Add(ArOrg(i) & " (N)")
            CboField10.Items.Add(ArOrg(i) & " (N)")
            CboField11.Items.Add(ArOrg(i) & " (N)")
        Next

        ' Each FirstFld name produces two adjacent numeric entries, Count_ then Total_, so these
        ' entries come in pairs.
        For i = 0 To ArOthe.Count - 1
            CboField1.Items.Add("Count_" & ArOthe(i) & " (N)")
            CboField1.Items.Add("Total_" & ArOthe(i) & " (N)")
            CboField2.Items.Add("Count_" & ArOthe(i) & " (N)")
            CboField2.Items.Add("Total_" & ArOthe(i) & " (N)")
            CboField3.Items.Add("Count_" & ArOthe(i) & " (N)")
            CboField3.Items.Add("Total_" & ArOthe(i) & " (N)")
            CboField4.Items.Add("Count_" & ArOthe(i) & " (N)")
            CboField4.Items.Add("Total_" & ArOthe(i) & " (N)")
            CboField5.Items.Add("Count_" & ArOthe(i) & " (N)")
            CboField5.Items.Add("Total_" & ArOthe(i) & " (N)")
            CboField6.Items.Add("Count_" & ArOthe(i) & " (N)")
            CboField6.Items.Add("Total_" & ArOthe(i) & " (N)")
            CboField7.Items.Add("Count_" & ArOthe(i) & " (N)")
            CboField7.Items.Add("Total_" & ArOthe(i) & " (N)")
            CboField8.Items.Add("Count_" & ArOthe(i) & " (N)")
            CboField8.Items.Add("Total_" & ArOthe(i) & " (N)")
            CboField9.Items.Add("Count_" & ArOthe(i) & " (N)")
            CboField9.Items.Add("Total_" & ArOthe(i) & " (N)")
            CboField10.Items.Add("Count_" & ArOthe(i) & " (N)")
            CboField10.Items.Add("Total_" & ArOthe(i) & " (N)")
            CboField11.Items.Add("Count_" & ArOthe(i) & " (N)")
            CboField11.Items.Add("Total_" & ArOthe(i) & " (N)")
        Next

        ' Group names are the only string (S) entries in this list, and each is followed by its
        ' numeric Cnt_ entry.
        For i = 0 To ArGroup.Count - 1
            CboField1.Items.Add(ArGroup(i) & " (S)")
            CboField1.Items.Add("Cnt_" & ArGroup(i) & " (N)")
            CboField2.Items.Add(ArGroup(i) & " (S)")
            CboField2.Items.Add("Cnt_" & ArGroup(i) & " (N)")
            CboField3.Items.Add(ArGroup(i) & " (S)")
            CboField3.Items.Add("Cnt_" & ArGroup(i) & " (N)")
            CboField4.Items.Add(ArGroup(i) & " (S)")
            CboField4.Items.Add("Cnt_" & ArGroup(i) & " (N)")
            CboField5.Items.Add(ArGroup(i) & " (S)")
            CboField5.Items.Add("Cnt_" & ArGroup(i) & " (N)")
            CboField6.Items.Add(ArGroup(i) & " (S)")
            CboField6.Items.Add("Cnt_" & ArGroup(i) & " (N)")
            CboField7.Items.Add(ArGroup(i) & " (S)")
            CboField7.Items.Add("Cnt_" & ArGroup(i) & " (N)")
            CboField8.Items.Add(ArGroup(i) & " (S)")
            CboField8.Items.Add("Cnt_" & ArGroup(i) & " (N)")
            CboField9.Items.Add(ArGroup(i) & " (S)")
            CboField9.Items.Add("Cnt_" & ArGroup(i) & " (N)")
            CboField10.Items.Add(ArGroup(i) & " (S)")
            CboField10.Items.Add("Cnt_" & ArGroup(i) & " (N)")
            CboField11.Items.Add(ArGroup(i) & " (S)")
            CboField11.Items.Add("Cnt_" & ArGroup(i) & " (N)")
        Next

        'Compare Results
        If ClassifyDiff = Nothing Then
        Else
            ' Parsing is reached only when ClassifyDiff is not equal to Nothing. If ClassifyDiff
            ' is a string, VB's = treats Nothing and "" alike, so an empty value also skips this
            ' block. Integer.Parse is outside any Try, so non-numeric text throws out of the
            ' method and the control styling below never runs. A value of 0 or less adds nothing,
            ' because the loop from 1 does not execute.
            Dim i0 = Integer.Parse(ClassifyDiff)
            ' Numbering starts at 1, so "3" yields Compute_Result1, Compute_Result2 and
            ' Compute_Result3 in every box.
            For i = 1 To i0
                CboField1.Items.Add("Compute_Result" & i & " (N)")
                CboField2.Items.Add("Compute_Result" & i & " (N)")
                CboField3.Items.Add("Compute_Result" & i & " (N)")
                CboField4.Items.Add("Compute_Result" & i & " (N)")
                CboField5.Items.Add("Compute_Result" & i & " (N)")
                CboField6.Items.Add("Compute_Result" & i & " (N)")
                CboField7.Items.Add("Compute_Result" & i & " (N)")
                CboField8.Items.Add("Compute_Result" & i & " (N)")
                CboField9.Items.Add("Compute_Result" & i & " (N)")
                CboField10.Items.Add("Compute_Result" & i & " (N)")
                CboField11.Items.Add("Compute_Result" & i & " (N)")
            Next
        End If


        ' Field boxes are made pick-only after all items are in place, so the user can only choose
        ' the names built above.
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

        ' Value boxes stay editable so free values can be typed against the chosen field.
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

        ' As in FillCbFld_Numeric, only (N) and (S) entries exist here, so all eleven date pickers
        ' are hidden.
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

        ' Filter boxes are made pick-only; this method adds no items to them.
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


#End Region

End Class
