''' <summary>
''' Dialog that collects the compare-result options and passes them to the rest of the program
''' through shared string variables, not through return values. Load clears a close-status flag and
''' Cancel sets it to "True". OK leaves the flag empty, so a caller that reads it after the dialog
''' closes can tell a cancel apart from a confirm. OK copies the six filter checkboxes, the
''' index-sheet checkbox and the save-location choice into those variables, as the text "True" or
''' "False" or a location keyword, and then closes the form. The select-all box and the two radio
''' buttons only change other controls on the form; nothing is written out until OK is pressed.
''' </summary>
Public Class Frm_CompareFile_ResultOptions

    Private Sub Frm_CompareFile_ResultOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load                                                                                                                                      'Form Load 
        ' Cleared on every load so that a "True" left by an earlier cancelled opening of this form
        ' does not carry over; only Btn_Cancel sets it again.
        ByFiles_CloseFormStatus = ""

    End Sub
    ''' <summary>
    ''' Runs on Click rather than CheckedChanged, so it reacts to the user toggling the box. It
    ''' copies that box's new state onto the six result-filter checkboxes and leaves the index-sheet
    ''' checkbox and the radio buttons as they are.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(sender As Object, e As EventArgs) Handles Chk_SelectAll.Click
        Try
            ' Example: with three filters ticked, ticking select-all ticks the other three;
            ' unticking it then clears all six, including the ones ticked by hand.
            If Chk_SelectAll.Checked = True Then                                                                                                                                             'IF START
                Chk_Avl_In_Primary.Checked = True                                                                                                                                            'TRUE
                Chk_Avl_In_Secondary.Checked = True

                Chk_Inc_Pri_Dec_Sec.Checked = True
                Chk_Inc_Sec_Dec_Pri.Checked = True
                Chk_No_Pri_Sec.Checked = True
                Chk_Consolidate_Comp.Checked = True
            Else                                                                                                                                                                                                                                           'PART 1 END
                Chk_Avl_In_Primary.Checked = False                                                                                                                                          'FALSE
                Chk_Avl_In_Secondary.Checked = False

                Chk_Inc_Pri_Dec_Sec.Checked = False
                Chk_Inc_Sec_Dec_Pri.Checked = False
                Chk_No_Pri_Sec.Checked = False
                Chk_Consolidate_Comp.Checked = False
            End If                                                                                                                                                                                                                                           'IF END
        Catch ex As Exception                                                                                                                                                                                                                        'ERROR
        End Try

    End Sub
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Still runs after Close, because Close does not end this handler. The "True" value
        ' signals that the options were abandoned; no option variable is touched, so each keeps
        ' whatever it held before.
        ByFiles_CloseFormStatus = "True"
    End Sub
    ''' <summary>
    ''' Turns each checkbox into the text "True" or "False" rather than a Boolean, so any code that
    ''' reads these variables must compare strings. Each filter variable is overwritten on OK, so a
    ''' cleared box gives "False" instead of leaving an older "True" in place.
    ''' </summary>
    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click                                                                                                                                                        'BUTTON OK CLICK
        ' If any assignment throws, the ones after it are skipped and keep their previous values.
        ' The form still closes, because Me.Close sits after the Try block.
        Try
            'FILTER 

            If Chk_Avl_In_Primary.Checked = True Then                                                                                                                                        'IF START
                Avl_In_Primary = "True"                                                                                                                                     'TRUE
            Else                                                                                                                                                                                                                                           'PART 1 END
                Avl_In_Primary = "False"                                                                                                                                    'FALSE
            End If                                                                                                                                                                                                                                           'IF END

            If Chk_Avl_In_Secondary.Checked = True Then                                                                                                                                      'IF START
                Avl_In_Secondary = "True"                                                                                                                                   'TRUE
            Else                                                                                                                                                                                                                                           'PART 1 END
                Avl_In_Secondary = "False"                                                                                                                                  'FALSE
            End If                                                                                                                                                                                                                                           'IF END

            ' The checkbox and variable names differ here (Chk_Inc_Pri_Dec_Sec feeds
            ' Inc_Primary_Dec_Secondary), so keep each pair matched when editing.
            If Chk_Inc_Pri_Dec_Sec.Checked = True Then                                                                                                                                      'IF START
                Inc_Primary_Dec_Secondary = "True"                                                                                                                                 'TRUE
            Else                                                                                                                                                                                                                                           'PART 1 END
                Inc_Primary_Dec_Secondary = "False"                                                                                                                              'FALSE
            End If                                                                                                                                                                                                                                           'IF END

            ' Chk_Inc_Sec_Dec_Pri feeds Inc_Secondary_Dec_Primary, the mirror of the pair above;
            ' swapping the two would swap the two result lists.
            If Chk_Inc_Sec_Dec_Pri.Checked = True Then                                                                                                                                      'IF START
                Inc_Secondary_Dec_Primary = "True"                                                                                                                                 'TRUE
            Else                                                                                                                                                                                                                                           'PART 1 END
                Inc_Secondary_Dec_Primary = "False"                                                                                                                              'FALSE
            End If                                                                                                                                                                                                                                           'IF END

            ' Chk_No_Pri_Sec feeds No_Change_Pri_Sec.
            If Chk_No_Pri_Sec.Checked = True Then                                                                                                                                              'IF START
                No_Change_Pri_Sec = "True"                                                                                                                                         'TRUE
            Else                                                                                                                                                                                                                                           'PART 1 END
                No_Change_Pri_Sec = "False"                                                                                                                                     'FALSE
            End If                                                                                                                                                                                                                                           'IF END

            ' Chk_Consolidate_Comp feeds Consolidate_List, a name that shares nothing with its
            ' checkbox.
            If Chk_Consolidate_Comp.Checked = True Then                                                                                                                                      'IF START
                Consolidate_List = "True"                                                                                                                                          'TRUE
            Else                                                                                                                                                                                                                                           'PART 1 END
                Consolidate_List = "False"                                                                                                                                       'FALSE
            End If                                                                                                                                                                                                                                           'IF END

            'SaveLocation
            If Rb_ExistingWorkbook.Checked = True Then
                ' The existing-workbook choice sets only the keyword. Assigned_Location_Path and
                ' Assigned_Location_FileName are not touched, so they may still hold values from
                ' an earlier new-workbook choice. If neither radio button is checked,
                ' Save_Location itself stays unchanged.
                Save_Location = "Default_Location"
            ElseIf Rb_NewWorkbook.Checked = True Then
                Save_Location = "User_Location"
                ' Trim strips leading and trailing spaces, so "  Report  " becomes "Report". An
                ' empty text box gives an empty string, which is stored as it is.
                Assigned_Location_Path = Trim(Txt_ExistingLocation.Text)
                Assigned_Location_FileName = Trim(Txt_TempName.Text)
            End If
            ' The index-sheet option is read on its own; select-all never changes it, so it keeps
            ' whatever state the user gave it.
            If Chk_IndexSheet.Checked = True Then                                                                                                                                      'IF START
                IndexSheet_Opt = "True"                                                                                                                                 'TRUE
            Else                                                                                                                                                                                                                                           'PART 1 END
                IndexSheet_Opt = "False"                                                                                                                                  'FALSE
            End If                                                                                                                                                                                                                                           'IF END
        Catch ex As Exception
        End Try

        Me.Close()                                                                                                                                                                                                                                   'CLOSE
    End Sub
    Private Sub Btn_SelectPath_Click(sender As Object, e As EventArgs) Handles Btn_SelectPath.Click
        Try
            ' The chosen folder replaces the text box only when the user confirms the browser;
            ' cancelling it leaves any earlier path in place.
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A switch between the two radio buttons fires both handlers, one for the button being cleared
    ''' and one for the button being set. Each handler ends with the location group visible exactly
    ''' when Rb_NewWorkbook is checked, so the order in which they run does not matter.
    ''' </summary>
    Private Sub Rb_ExistingWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExistingWorkbook.CheckedChanged
        Try
            ' Rb_ExistingWorkbook is tested first here; with neither button checked, both tests
            ' fail and the group keeps its current visibility.
            If Rb_ExistingWorkbook.Checked = True Then
                Grb_SelectLocation.Visible = False
            ElseIf Rb_NewWorkbook.Checked = True Then
                Grb_SelectLocation.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Mirror of the handler above with the order of the tests swapped. For example, choosing the
    ''' new workbook shows Grb_SelectLocation, and choosing the existing one hides it again.
    ''' </summary>
    Private Sub Rb_NewWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        Try
            If Rb_NewWorkbook.Checked = True Then
                Grb_SelectLocation.Visible = True
            ElseIf Rb_ExistingWorkbook.Checked = True Then
                Grb_SelectLocation.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
