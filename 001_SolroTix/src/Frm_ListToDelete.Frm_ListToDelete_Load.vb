' Sets up and closes a dialog for building a list to delete inside an Excel add-in. On load it
' clears List_To_Delete and trims the tab control to its first page. It then fills the date,
' character and numeric field pickers and the selected-field lists from the shared gCF
' collections, and ticks every input field. Cancel resets the template-modified flag, closes the
' form and turns Excel alerts and screen updating back on, while Help opens one topic from one of
' three help files. Text comparison makes string tests here case-insensitive, so "true" matches
' "True".
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop


Partial Public Class Frm_ListToDelete
    Inherits System.Windows.Forms.Form


    Private Sub Frm_ListToDelete_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If eCAAT_BI_SelectState = True Then
            QuickTip = "List to Delete"
        ElseIf eCAAT_Pro_SelectState = True Then
            QuickTip = "List to Delete"
        Else
            QuickTip = "List to Delete"
        End If

        List_To_Delete = Nothing

        Try
            Cbo_DateField.Items.Clear()
            Cbo_CharacterField.Items.Clear()
            Cbo_NumericField.Items.Clear()

            ' Pages are removed from index 3 down to 1 so each removal leaves the lower indexes
            ' unchanged; removing index 1 first would shift the old page 3 to index 2.
            CType(TabControl1, System.Windows.Forms.TabControl).TabPages.RemoveAt(3)
            CType(TabControl1, System.Windows.Forms.TabControl).TabPages.RemoveAt(2)
            CType(TabControl1, System.Windows.Forms.TabControl).TabPages.RemoveAt(1)

            Rb_DateListOfDates.Checked = True
            Flag_CurrentTab = "Date"

            For i As Integer = 0 To gCFDate.Count - 1
                Cbo_DateField.Items.Add(gCFDate(i))
            Next

            For i As Integer = 0 To gCFStr.Count - 1
                Cbo_CharacterField.Items.Add(gCFStr(i))
            Next

            For i As Integer = 0 To gCFNum.Count - 1
                Cbo_NumericField.Items.Add(gCFNum(i))
            Next

            lstSelFlds.Items.Clear()
            lstCharSelFlds.Items.Clear()
            lstNumSelFlds.Items.Clear()

            ' All three selected-field lists are filled from the numeric fields, not from the date
            ' or character fields.
            For i As Integer = 0 To gCFNum.Count - 1
                lstSelFlds.Items.Add(gCFNum(i))
                lstCharSelFlds.Items.Add(gCFNum(i))
                lstNumSelFlds.Items.Add(gCFNum(i))
            Next

            ' Setting index 0 on an empty combo box throws, and the catch below then skips any
            ' lines left in this block.
            Cbo_DateField.SelectedIndex = 0
            Cbo_CharacterField.SelectedIndex = 0
            Cbo_NumericField.SelectedIndex = 0
        Catch ex As Exception

        End Try

        Try
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(i).ToString)
            Next i
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try


        Label22.Visible = True
        Rb_Details.Visible = True
        Rb_Summary.Visible = True

        ' Cp keeps the name of the workbook that is active when the dialog opens.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eLambda_Status = "True" Then

        End If

    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click

        SavedTemplate_ModifiedStatus = "False"

        Me.Close()
        GC.Collect()


        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True


    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click


        ' Help is shown only when Svr_sCAAT_Active is False; otherwise the click does nothing.
        If Svr_sCAAT_Active = False Then

            If eCAAT_BI_SelectState = True Then


                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ListToDelete.html")

            ElseIf eCAAT_Pro_SelectState = True Then

                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ListToDelete.html")

            Else

                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ListToDelete.html")

            End If

        End If


    End Sub

End Class
