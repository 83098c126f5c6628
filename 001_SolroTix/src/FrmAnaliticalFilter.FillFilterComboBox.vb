' Loads the operator choices for one of eleven filter rows, and handles cancelling the dialog. A
' caller passes a column type tag and a row number. FillFilterComboBox picks that row's combo box,
' empties it, then copies in one of four form-level operator arrays (pNumList, pCurList, pDateList
' or pStrList), chosen by the tag. Those arrays are only read here, so they must be filled before
' the first call, because GetUpperBound on an array variable that is Nothing raises a
' NullReferenceException. Option Compare Text on this line makes every string comparison in the
' file ignore letter case, including the Select Case tag matches.
Option Compare Text
Partial Public Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the operator list of filter row idx with the operators for the column type tag in
    ''' type. Because the items are cleared, any operator already chosen in that row is lost, and
    ''' the row must be picked again after the column changes.
    ''' </summary>
    Public Sub FillFilterComboBox(ByVal type As String, ByVal idx As Integer)
        ' One loop counter serves every branch. Each For statement resets it to 0, so no value
        ' carries over between rows or calls, and after a loop ends it holds one past the last
        ' index.
        Dim i As Integer
        ' An idx outside 1 to 11 matches no case, so nothing is cleared or filled and no error is
        ' raised.
        Select Case idx
            ' Each Case names its combo box directly, so a row number is tied to the control names
            ' CboFilter1 to CboFilter11 rather than computed, and a twelfth row would need a
            ' twelfth Case of its own.
            Case 1
                ' The clear runs before the type is checked, so a tag other than the four below
                ' leaves this row empty instead of keeping the old operators.
                CboFilter1.Items.Clear()
                ' Under Option Compare Text these string cases ignore case, so "(n)" selects the
                ' same list as "(N)".
                Select Case type
                    ' Only the first matching Case runs, and each tag appears once, so a row
                    ' receives exactly one list and never a mix of two.
                    Case "(N)"
                        ' The upper bound is inclusive, so a four-entry array has an upper bound
                        ' of 3 and the loop adds 4 items. An empty array gives -1, so the loop
                        ' adds nothing and the row stays empty.
                        For i = 0 To pNumList.GetUpperBound(0)
                            ' Items are added in array order to a freshly cleared combo, so combo
                            ' index k holds the element at array index k. With a three-entry
                            ' pNumList, picking the third item gives SelectedIndex 2, which is
                            ' pNumList(2).
                            CboFilter1.Items.Add(pNumList(i))
                        Next
                    ' The (C) tag reads pCurList, an array separate from pNumList, so editing one
                    ' array changes only the rows whose column carries that tag.
                    Case "(C)"
                        For i = 0 To pCurList.GetUpperBound(0)
                            CboFilter1.Items.Add(pCurList(i))
                        Next
                    ' (D) rows take pDateList. As in the other branches, the upper bound is read
                    ' afresh on each call, so resizing the array between calls changes how many
                    ' operators the next fill adds.
                    Case "(D)"
                        For i = 0 To pDateList.GetUpperBound(0)
                            CboFilter1.Items.Add(pDateList(i))
                        Next
                    ' (S) is the last tag checked. A tag written without its parentheses, such as
                    ' S, matches none of the four even with case ignored, and leaves the cleared
                    ' row with no items.
                    Case "(S)"
                        For i = 0 To pStrList.GetUpperBound(0)
                            CboFilter1.Items.Add(pStrList(i))
                        Next
                End Select
            ' Cases 2 to 11 repeat case 1 exactly for their own combo. A change to the type tags
            ' or the lists in one branch must be copied to all eleven.
            Case 2
                CboFilter2.Items.Clear()
                ' The inner Select uses the same four tags and the same arrays as row 1, so for
                ' equal input rows 1 and 2 end with identical item lists.
                Select Case type
                    Case "(N)"
                        For i = 0 To pNumList.GetUpperBound(0)
                            CboFilter2.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i = 0 To pCurList.GetUpperBound(0)
                            CboFilter2.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i = 0 To pDateList.GetUpperBound(0)
                            CboFilter2.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i = 0 To pStrList.GetUpperBound(0)
                            CboFilter2.Items.Add(pStrList(i))
                        Next
                End Select
            ' Rows 3 to 11 each own a separate combo, so filling one row never touches the items
            ' or selection of any other row.
            Case 3
                CboFilter3.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i = 0 To pNumList.GetUpperBound(0)
                            CboFilter3.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i = 0 To pCurList.GetUpperBound(0)
                            CboFilter3.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i = 0 To pDateList.GetUpperBound(0)
                            CboFilter3.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i = 0 To pStrList.GetUpperBound(0)
                            CboFilter3.Items.Add(pStrList(i))
                        Next
                End Select
            Case 4
                CboFilter4.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i = 0 To pNumList.GetUpperBound(0)
                            CboFilter4.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i = 0 To pCurList.GetUpperBound(0)
                            CboFilter4.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i = 0 To pDateList.GetUpperBound(0)
                            CboFilter4.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i = 0 To pStrList.GetUpperBound(0)
                            CboFilter4.Items.Add(pStrList(i))
                        Next
                End Select
            Case 5
                CboFilter5.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i = 0 To pNumList.GetUpperBound(0)
                            CboFilter5.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i = 0 To pCurList.GetUpperBound(0)
                            CboFilter5.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i = 0 To pDateList.GetUpperBound(0)
                            CboFilter5.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i = 0 To pStrList.GetUpperBound(0)
                            CboFilter5.Items.Add(pStrList(i))
                        Next
                End Select
            Case 6
                CboFilter6.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i = 0 To pNumList.GetUpperBound(0)
                            CboFilter6.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i = 0 To pCurList.GetUpperBound(0)
                            CboFilter6.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i = 0 To pDateList.GetUpperBound(0)
                            CboFilter6.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i = 0 To pStrList.GetUpperBound(0)
                            CboFilter6.Items.Add(pStrList(i))
                        Next
                End Select
            Case 7
                CboFilter7.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i = 0 To pNumList.GetUpperBound(0)
                            CboFilter7.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i = 0 To pCurList.GetUpperBound(0)
                            CboFilter7.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i = 0 To pDateList.GetUpperBound(0)
                            CboFilter7.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i = 0 To pStrList.GetUpperBound(0)
                            CboFilter7.Items.Add(pStrList(i))
                        Next
                End Select
            Case 8
                CboFilter8.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i = 0 To pNumList.GetUpperBound(0)
                            CboFilter8.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i = 0 To pCurList.GetUpperBound(0)
                            CboFilter8.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i = 0 To pDateList.GetUpperBound(0)
                            CboFilter8.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i = 0 To pStrList.GetUpperBound(0)
                            CboFilter8.Items.Add(pStrList(i))
                        Next
                End Select
            Case 9
                CboFilter9.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i = 0 To pNumList.GetUpperBound(0)
                            CboFilter9.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i = 0 To pCurList.GetUpperBound(0)
                            CboFilter9.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i = 0 To pDateList.GetUpperBound(0)
                            CboFilter9.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i = 0 To pStrList.GetUpperBound(0)
                            CboFilter9.Items.Add(pStrList(i))
                        Next
                End Select
            Case 10
                CboFilter10.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i = 0 To pNumList.GetUpperBound(0)
                            CboFilter10.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i = 0 To pCurList.GetUpperBound(0)
                            CboFilter10.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i = 0 To pDateList.GetUpperBound(0)
                            CboFilter10.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i = 0 To pStrList.GetUpperBound(0)
                            CboFilter10.Items.Add(pStrList(i))
                        Next
                End Select
            Case 11
                CboFilter11.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i = 0 To pNumList.GetUpperBound(0)
                            CboFilter11.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i = 0 To pCurList.GetUpperBound(0)
                            CboFilter11.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i = 0 To pDateList.GetUpperBound(0)
                            CboFilter11.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i = 0 To pStrList.GetUpperBound(0)
                            CboFilter11.Items.Add(pStrList(i))
                        Next
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Wired to buttonCancel through the Handles clause. The code never reads sender or e, so the
    ''' same steps run however the click is raised, including through PerformClick.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' The shared filter reference is cleared before the form closes, so code that reads it
        ' after a cancel finds Nothing rather than a filter left over from this dialog.
        gSoAPAnalyticalFilter = Nothing
        ' Close raises the form's FormClosing and FormClosed events after the shared reference is
        ' already Nothing, so handlers for those events see the cleared value. If a FormClosing
        ' handler cancels the close, the form stays open with the reference still cleared.
        Me.Close()
        ' GC.Collect runs once Close has returned and blocks until a full collection finishes. Any
        ' former filter object that nothing else still references can be reclaimed then, rather
        ' than at some later collection.
        GC.Collect()
    End Sub

End Class
