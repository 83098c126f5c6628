' Fills one of eight filter combo boxes from one of four arrays, picked by a box number and a type
' tag, and gives a cancel handler that clears the shared gSoAPAnalyticalFilter and closes the
' form. FillFilterComboBox reads only the form's pNumList, pCurList, pDateList and pStrList
' arrays, so those must be assigned before it runs. Because of Option Compare Text, the Select
' Case tests on the type tag ignore case, so "(n)" picks the same branch as "(N)".
Option Compare Text

Partial Public Class Frm_ExtractCol_Condition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the item list of the combo box named by idx from the array named by type, keeping
    ''' the array's order. Each branch first clears the box and then adds every element, so a combo
    ''' item's index equals its array index. A SelectedIndex of 2 therefore refers to element 2 of
    ''' the array that filled the box.
    ''' </summary>
    Public Sub FillFilterComboBox(ByVal type As String, ByVal idx As Integer)
        ' Only idx values 1 through 8 match a branch; any other value falls through every case and
        ' leaves all eight boxes untouched, without clearing them.
        Select Case idx
            Case 1
                ' Clearing first keeps repeated calls from piling up duplicate entries, for
                ' example when the user changes the column type behind this filter row.
                CboFilter1.Items.Clear()
                ' A type tag other than the four listed still leaves this box cleared but empty,
                ' because the Clear call above runs before the match.
                Select Case type
                    Case "(N)"
                        ' GetUpperBound(0) is the last valid index, so the loop covers the whole
                        ' array. An array of three elements returns 2 and adds indices 0, 1 and 2,
                        ' while an empty array returns -1 and adds nothing. The array must not be
                        ' Nothing, or GetUpperBound raises a NullReferenceException.
                        For i As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter1.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter1.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter1.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter1.Items.Add(pStrList(i))
                        Next
                End Select
            ' Boxes 2 through 8 repeat the same clear-then-copy steps against their own combo box,
            ' so a change to one branch has to be repeated in each of the others.
            Case 2
                CboFilter2.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter2.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter2.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter2.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter2.Items.Add(pStrList(i))
                        Next
                End Select
            Case 3
                CboFilter3.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter3.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter3.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter3.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter3.Items.Add(pStrList(i))
                        Next
                End Select
            Case 4
                CboFilter4.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter4.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter4.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter4.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter4.Items.Add(pStrList(i))
                        Next
                End Select
            Case 5
                CboFilter5.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter5.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter5.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter5.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter5.Items.Add(pStrList(i))
                        Next
                End Select
            Case 6
                CboFilter6.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter6.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter6.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter6.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter6.Items.Add(pStrList(i))
                        Next
                End Select
            Case 7
                CboFilter7.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter7.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter7.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter7.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter7.Items.Add(pStrList(i))
                        Next
                End Select
            Case 8
                CboFilter8.Items.Clear()
                Select Case type
                    Case "(N)"
                        For i As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter8.Items.Add(pNumList(i))
                        Next
                    Case "(C)"
                        For i As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter8.Items.Add(pCurList(i))
                        Next
                    Case "(D)"
                        For i As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter8.Items.Add(pDateList(i))
                        Next
                    Case "(S)"
                        For i As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter8.Items.Add(pStrList(i))
                        Next
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Closes the dialog without building a filter.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' Setting the shared filter to Nothing before Close means any code that reads
        ' gSoAPAnalyticalFilter after this form closes finds no filter rather than one left over
        ' from an earlier run.
        gSoAPAnalyticalFilter = Nothing
        Me.Close()
        ' Forces a full garbage collection right after the form closes; the form's own data is
        ' still referenced by this running handler, so that data is not reclaimed by this call.
        GC.Collect()
    End Sub
End Class
