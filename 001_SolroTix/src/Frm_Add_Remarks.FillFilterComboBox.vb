' Fills the filter drop-downs of the remarks form from shared value lists and handles cancelling
' the form. FillFilterComboBox picks one of eight combo boxes by position, empties it, and loads
' it from the number, currency, date or string list that matches a type tag. Which date list it
' uses depends on the Svr_sCAAT_Active flag. The cancel handler resets the saved-template status
' and the analytical filter, closes the form and turns Word's alerts and screen updating back on.
' Option Compare Text makes the tag comparisons in Select Case case-insensitive, so "(d)" and
' "(D)" pick the same list.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Windows.Forms

Partial Public Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' idx chooses the combo box (1 to 8) and type chooses the source list. An idx outside 1 to 8
    ''' matches no Case and leaves all eight boxes untouched. The source lists are only read here,
    ''' never changed.
    ''' </summary>
    Public Sub FillFilterComboBox(ByVal type As String, ByVal idx As Int32)
        ' Shared loop index for whichever list is copied. Each loop runs from 0 to
        ' GetUpperBound(0) inclusive, so a list with upper bound 4 adds five items and an empty
        ' array (upper bound -1) adds none.
        Dim count As Int32
        Select Case idx
            Case 1
                ' Clearing comes before the type test, so an unrecognised tag such as "(X)" still
                ' leaves CboFilter1 empty rather than holding items from an earlier call.
                CboFilter1.Items.Clear()
                ' Each tag maps to one list: (N) to pNumList, (C) to pCurList, (D) to a date list
                ' and (S) to pStrList. The same mapping is repeated for every box below.
                Select Case type
                    Case "(N)"
                        ' GetUpperBound is called on the array itself, so pNumList must be
                        ' allocated before this runs. An array left as Nothing raises a
                        ' NullReferenceException here, and the same holds for every list read
                        ' below.
                        For count = 0 To pNumList.GetUpperBound(0)
                            CboFilter1.Items.Add(pNumList(count))
                        Next
                    Case "(C)"
                        For count = 0 To pCurList.GetUpperBound(0)
                            CboFilter1.Items.Add(pCurList(count))
                        Next
                    Case "(D)"
                        ' The date source depends on Svr_sCAAT_Active: True loads sCAAT_pDateList
                        ' and False loads pDateList. Switching the flag between calls therefore
                        ' changes which dates the box offers.
                        If Svr_sCAAT_Active = True Then
                            For count = 0 To sCAAT_pDateList.GetUpperBound(0)
                                CboFilter1.Items.Add(sCAAT_pDateList(count))
                            Next
                        ElseIf Svr_sCAAT_Active = False Then
                            For count = 0 To pDateList.GetUpperBound(0)
                                CboFilter1.Items.Add(pDateList(count))
                            Next
                        End If


                    ' String columns get the pStrList entries, added in array order, so the combo
                    ' box shows them in the order they are stored.
                    Case "(S)"
                        For count = 0 To pStrList.GetUpperBound(0)
                            CboFilter1.Items.Add(pStrList(count))
                        Next
                End Select
            Case 2
                ' Box 2 and every later box repeat the box 1 logic line for line. A change to the
                ' tag mapping or to the date-list choice has to be made in all eight branches to
                ' keep the boxes consistent.
                CboFilter2.Items.Clear()
                Select Case type
                    Case "(N)"
                        For count = 0 To pNumList.GetUpperBound(0)
                            CboFilter2.Items.Add(pNumList(count))
                        Next
                    Case "(C)"
                        For count = 0 To pCurList.GetUpperBound(0)
                            CboFilter2.Items.Add(pCurList(count))
                        Next
                    Case "(D)"
                        If Svr_sCAAT_Active = True Then
                            For count = 0 To sCAAT_pDateList.GetUpperBound(0)
                                CboFilter2.Items.Add(sCAAT_pDateList(count))
                            Next
                        ElseIf Svr_sCAAT_Active = False Then
                            For count = 0 To pDateList.GetUpperBound(0)
                                CboFilter2.Items.Add(pDateList(count))
                            Next
                        End If

                    Case "(S)"
                        For count = 0 To pStrList.GetUpperBound(0)
                            CboFilter2.Items.Add(pStrList(count))
                        Next
                End Select
            Case 3
                CboFilter3.Items.Clear()
                Select Case type
                    Case "(N)"
                        For count = 0 To pNumList.GetUpperBound(0)
                            CboFilter3.Items.Add(pNumList(count))
                        Next
                    Case "(C)"
                        For count = 0 To pCurList.GetUpperBound(0)
                            CboFilter3.Items.Add(pCurList(count))
                        Next
                    Case "(D)"
                        If Svr_sCAAT_Active = True Then
                            For count = 0 To sCAAT_pDateList.GetUpperBound(0)
                                CboFilter3.Items.Add(sCAAT_pDateList(count))
                            Next
                        ElseIf Svr_sCAAT_Active = False Then
                            For count = 0 To pDateList.GetUpperBound(0)
                                CboFilter3.Items.Add(pDateList(count))
                            Next
                        End If

                    Case "(S)"
                        For count = 0 To pStrList.GetUpperBound(0)
                            CboFilter3.Items.Add(pStrList(count))
                        Next
                End Select

            ' Box 4 follows the same pattern: clear first, then fill from the list the tag
            ' selects.
            Case 4
                CboFilter4.Items.Clear()
                Select Case type
                    Case "(N)"
                        For count = 0 To pNumList.GetUpperBound(0)
                            CboFilter4.Items.Add(pNumList(count))
                        Next
                    Case "(C)"
                        For count = 0 To pCurList.GetUpperBound(0)
                            CboFilter4.Items.Add(pCurList(count))
                        Next
                    Case "(D)"
                        If Svr_sCAAT_Active = True Then
                            For count = 0 To sCAAT_pDateList.GetUpperBound(0)
                                CboFilter4.Items.Add(sCAAT_pDateList(count))
                            Next
                        ElseIf Svr_sCAAT_Active = False Then
                            For count = 0 To pDateList.GetUpperBound(0)
                                CboFilter4.Items.Add(pDateList(count))
                            Next
                        End If


                    Case "(S)"
                        For count = 0 To pStrList.GetUpperBound(0)
                            CboFilter4.Items.Add(pStrList(count))
                        Next
                End Select

            Case 5
                CboFilter5.Items.Clear()

                Select Case type
                    Case "(N)"
                        For count = 0 To pNumList.GetUpperBound(0)
                            CboFilter5.Items.Add(pNumList(count))
                        Next
                    Case "(C)"
                        For count = 0 To pCurList.GetUpperBound(0)
                            CboFilter5.Items.Add(pCurList(count))
                        Next
                    Case "(D)"
                        ' As with the other boxes, the date list is chosen when the box is filled,
                        ' so the flag's value at that moment decides the contents.
                        If Svr_sCAAT_Active = True Then
                            For count = 0 To sCAAT_pDateList.GetUpperBound(0)
                                CboFilter5.Items.Add(sCAAT_pDateList(count))
                            Next
                        ElseIf Svr_sCAAT_Active = False Then
                            For count = 0 To pDateList.GetUpperBound(0)
                                CboFilter5.Items.Add(pDateList(count))
                            Next
                        End If

                    Case "(S)"
                        For count = 0 To pStrList.GetUpperBound(0)
                            CboFilter5.Items.Add(pStrList(count))
                        Next
                End Select
            Case 6
                CboFilter6.Items.Clear()
                Select Case type
                    Case "(N)"
                        For count = 0 To pNumList.GetUpperBound(0)
                            CboFilter6.Items.Add(pNumList(count))
                        Next
                    Case "(C)"
                        For count = 0 To pCurList.GetUpperBound(0)
                            CboFilter6.Items.Add(pCurList(count))
                        Next
                    Case "(D)"
                        If Svr_sCAAT_Active = True Then
                            For count = 0 To sCAAT_pDateList.GetUpperBound(0)
                                CboFilter6.Items.Add(sCAAT_pDateList(count))
                            Next
                        ElseIf Svr_sCAAT_Active = False Then
                            For count = 0 To pDateList.GetUpperBound(0)
                                CboFilter6.Items.Add(pDateList(count))
                            Next
                        End If

                    Case "(S)"
                        For count = 0 To pStrList.GetUpperBound(0)
                            CboFilter6.Items.Add(pStrList(count))
                        Next
                End Select
            Case 7
                CboFilter7.Items.Clear()
                Select Case type
                    Case "(N)"
                        For count = 0 To pNumList.GetUpperBound(0)
                            CboFilter7.Items.Add(pNumList(count))
                        Next
                    Case "(C)"
                        For count = 0 To pCurList.GetUpperBound(0)
                            CboFilter7.Items.Add(pCurList(count))
                        Next
                    Case "(D)"
                        If Svr_sCAAT_Active = True Then
                            For count = 0 To sCAAT_pDateList.GetUpperBound(0)
                                CboFilter7.Items.Add(sCAAT_pDateList(count))
                            Next
                        ElseIf Svr_sCAAT_Active = False Then
                            For count = 0 To pDateList.GetUpperBound(0)
                                CboFilter7.Items.Add(pDateList(count))
                            Next
                        End If

                    Case "(S)"
                        For count = 0 To pStrList.GetUpperBound(0)
                            CboFilter7.Items.Add(pStrList(count))
                        Next
                End Select
            Case 8
                ' Box 8 is the last one handled. Because the outer Select has no Case Else, a call
                ' with idx 0 or 9 returns without clearing or filling anything.
                CboFilter8.Items.Clear()

                Select Case type
                    Case "(N)"
                        For count = 0 To pNumList.GetUpperBound(0)
                            CboFilter8.Items.Add(pNumList(count))
                        Next
                    Case "(C)"
                        For count = 0 To pCurList.GetUpperBound(0)
                            CboFilter8.Items.Add(pCurList(count))
                        Next
                    Case "(D)"
                        If Svr_sCAAT_Active = True Then
                            For count = 0 To sCAAT_pDateList.GetUpperBound(0)
                                CboFilter8.Items.Add(sCAAT_pDateList(count))
                            Next
                        ElseIf Svr_sCAAT_Active = False Then
                            For count = 0 To pDateList.GetUpperBound(0)
                                CboFilter8.Items.Add(pDateList(count))
                            Next
                        End If

                    Case "(S)"
                        For count = 0 To pStrList.GetUpperBound(0)
                            CboFilter8.Items.Add(pStrList(count))
                        Next
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Discards the user's work on the form and returns Word to its normal interactive state.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click

        ' The status is kept as text, so the value set here is the string "False" rather than a
        ' Boolean.
        SavedTemplate_ModifiedStatus = "False"
        ' Setting the shared filter to Nothing drops the filter this form worked with, so code
        ' that runs after a cancel sees no analytical filter.
        gSoAPAnalyticalFilter = Nothing
        ' Close runs before the Word settings are restored. The lines after it still execute,
        ' because the handler runs to its end after the form closes.
        Me.Close()

        ' Alerts and screen updating are switched back on here, so Word shows its dialogs and
        ' redraws the document again once the form is gone.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        ' Forces a full garbage collection after the form has closed and the filter reference has
        ' been set to Nothing.
        GC.Collect()

    End Sub

End Class
