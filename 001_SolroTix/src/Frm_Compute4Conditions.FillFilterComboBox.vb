' Fills one of eight filter combo boxes with values from a shared list, and handles cancelling the
' form. FillFilterComboBox uses idx to pick the target box and a type tag to pick the source
' array: pNumList, pCurList, pDateList or pStrList. Each call clears that box before adding items,
' so it can be repeated whenever the chosen type changes. The Cancel handler discards the form's
' shared filter state, closes the form and turns alerts and screen updating back on in the host
' Office application. Text comparison mode matters here, because it decides how the type tags are
' matched.
Option Compare Text
Imports Microsoft.Office.Interop
Imports WINCER_TAB
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form

    'Combo Boxes
    Public Sub FillFilterComboBox(ByVal type As String, ByVal idx As Integer)
        ' idx picks the target box, from CboFilter1 at 1 to CboFilter8 at 8. Any other value, such
        ' as 0 or 9, matches no case, so the method returns without touching any combo box.
        Select Case idx
            Case 1
                ' Clearing first makes each call replace the previous contents instead of
                ' appending to them. If type matches none of the four tags, the box is left empty.
                CboFilter1.Items.Clear()
                ' Under Option Compare Text this Select Case ignores letter case, so a tag of
                ' "(n)" takes the same branch as "(N)". Any other text, including a tag without
                ' parentheses, adds nothing.
                Select Case type
                    Case "(N)"
                        ' GetUpperBound(0) returns the last valid index, so the loop adds every
                        ' element in order. For example, a three-element array has an upper bound
                        ' of 2, and indexes 0, 1 and 2 are added. The source array must already be
                        ' assigned before the call, or GetUpperBound cannot be called on it.
                        For L As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter1.Items.Add(pNumList(L))
                        Next
                    ' The "(C)" tag fills the box from pCurList. The same array is shared by all
                    ' eight boxes, so any change to it shows up in every box filled afterwards.
                    Case "(C)"
                        For L As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter1.Items.Add(pCurList(L))
                        Next
                    ' The "(D)" tag adds the elements of pDateList as the items themselves. The
                    ' combo box therefore shows each element's default text form.
                    Case "(D)"
                        For L As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter1.Items.Add(pDateList(L))
                        Next
                    Case "(S)"
                        For L As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter1.Items.Add(pStrList(L))
                        Next
                End Select
            ' Cases 2 to 8 repeat the steps of case 1 exactly, each on its own combo box. A change
            ' to the tag set or to the source lists has to be made in all eight blocks to keep
            ' them consistent.
            Case 2
                CboFilter2.Items.Clear()
                Select Case type
                    Case "(N)"
                        For L As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter2.Items.Add(pNumList(L))
                        Next
                    Case "(C)"
                        For L As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter2.Items.Add(pCurList(L))
                        Next
                    Case "(D)"
                        For L As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter2.Items.Add(pDateList(L))
                        Next
                    Case "(S)"
                        For L As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter2.Items.Add(pStrList(L))
                        Next
                End Select
            Case 3
                CboFilter3.Items.Clear()
                Select Case type
                    Case "(N)"
                        For L As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter3.Items.Add(pNumList(L))
                        Next
                    Case "(C)"
                        For L As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter3.Items.Add(pCurList(L))
                        Next
                    Case "(D)"
                        For L As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter3.Items.Add(pDateList(L))
                        Next
                    Case "(S)"
                        For L As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter3.Items.Add(pStrList(L))
                        Next
                End Select
            Case 4
                CboFilter4.Items.Clear()
                Select Case type
                    Case "(N)"
                        For L As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter4.Items.Add(pNumList(L))
                        Next
                    Case "(C)"
                        For L As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter4.Items.Add(pCurList(L))
                        Next
                    Case "(D)"
                        For L As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter4.Items.Add(pDateList(L))
                        Next
                    Case "(S)"
                        For L As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter4.Items.Add(pStrList(L))
                        Next
                End Select
            Case 5
                CboFilter5.Items.Clear()
                Select Case type
                    Case "(N)"
                        For L As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter5.Items.Add(pNumList(L))
                        Next
                    Case "(C)"
                        For L As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter5.Items.Add(pCurList(L))
                        Next
                    Case "(D)"
                        For L As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter5.Items.Add(pDateList(L))
                        Next
                    Case "(S)"
                        For L As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter5.Items.Add(pStrList(L))
                        Next
                End Select
            Case 6
                CboFilter6.Items.Clear()
                Select Case type
                    Case "(N)"
                        For L As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter6.Items.Add(pNumList(L))
                        Next
                    Case "(C)"
                        For L As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter6.Items.Add(pCurList(L))
                        Next
                    Case "(D)"
                        For L As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter6.Items.Add(pDateList(L))
                        Next
                    Case "(S)"
                        For L As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter6.Items.Add(pStrList(L))
                        Next
                End Select
            Case 7
                CboFilter7.Items.Clear()
                Select Case type
                    Case "(N)"
                        For L As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter7.Items.Add(pNumList(L))
                        Next
                    Case "(C)"
                        For L As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter7.Items.Add(pCurList(L))
                        Next
                    Case "(D)"
                        For L As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter7.Items.Add(pDateList(L))
                        Next
                    Case "(S)"
                        For L As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter7.Items.Add(pStrList(L))
                        Next
                End Select
            ' This is the highest idx that is handled. The eight boxes are named one by one, so
            ' adding a ninth filter needs a new Case block.
            Case 8
                CboFilter8.Items.Clear()
                Select Case type
                    Case "(N)"
                        For L As Integer = 0 To pNumList.GetUpperBound(0)
                            CboFilter8.Items.Add(pNumList(L))
                        Next
                    Case "(C)"
                        For L As Integer = 0 To pCurList.GetUpperBound(0)
                            CboFilter8.Items.Add(pCurList(L))
                        Next
                    Case "(D)"
                        For L As Integer = 0 To pDateList.GetUpperBound(0)
                            CboFilter8.Items.Add(pDateList(L))
                        Next
                    Case "(S)"
                        For L As Integer = 0 To pStrList.GetUpperBound(0)
                            CboFilter8.Items.Add(pStrList(L))
                        Next
                End Select


        End Select

    End Sub
    ''' <summary>
    ''' Runs when Btn_Cancel is clicked. It leaves the form without applying anything and resets the
    ''' state that other code reads.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click

        ' The modified flag is stored as the text "False" and not as a Boolean. Code that checks
        ' it has to compare it as a string.
        SavedTemplate_ModifiedStatus = "False"
        ' Setting the shared filter to Nothing means later code sees no filter coming from this
        ' form.
        gSoAPAnalyticalFilter = Nothing
        Me.Close()
        ' Both application settings are set to True no matter what they held before. This brings
        ' back the alert dialogs and screen redrawing after the form closes.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        ' Forcing a collection lets objects that are no longer referenced be reclaimed now,
        ' including interop wrappers held by the closed form, instead of at some later point.
        GC.Collect()
    End Sub

End Class
