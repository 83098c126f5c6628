' Handles the controls of the GSTIN validation form in the Excel add-in. The three radio buttons
' pick a mode by showing its group boxes and hiding the others, and the select-all boxes cascade
' to the boxes and list they govern. Two radio buttons open modal picker forms, and the help
' button chooses a help file from global product-mode flags. Cancel closes the form and turns
' Excel alerts and screen updating back on. EmpCol deletes empty columns from the active
' worksheet.
Imports Microsoft.Office.Tools.Excel
Imports CG = SolroTix.CG
Imports System.Data.OleDb
Imports System.Math
Imports PF = WINCER_PF.PF
Imports ExcelFrm25_11
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office
Imports System.Windows.Forms.DataVisualization
Imports ExpandableTreeView
Imports CustomTabControl
Imports ExcelRibbon25_11
Imports System.Data.SqlClient
Imports System.IO.Compression

Partial Public Class Frm_ValidateGSTIN
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' The status flag is stored as the string "False", not a Boolean, before the form closes.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        ' Close does not end this handler, so the lines after it still run and restore Excel's
        ' alerts and screen updating after the form is gone.
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click

        ' When Svr_sCAAT_Active is True no help opens at all. Otherwise the flags are tested in
        ' order and the first True one picks the file; if both eCAAT_BI_SelectState and
        ' GSTCAAT_SelectState are True, the BI help file is used.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ValidateGSTIN.html")
            Else
                If GSTCAAT_SelectState = True Then
                    Help.ShowHelp(Me, GSTCAAT_gReHelpFile, HelpNavigator.Topic, "ValidateGSTIN.html")
                Else
                    If AutoTCAAT_SelectState = True Then
                        Help.ShowHelp(Me, TCTgReHelpFile, HelpNavigator.Topic, "")
                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ValidateGSTIN.html")
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub Rb_Single_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Single.CheckedChanged
        ' CheckedChanged also fires on the button being unchecked, so each handler acts only for
        ' the newly checked one. Each mode shows its own group boxes and hides the rest.
        If (Rb_Single.Checked = True) Then
            GroupBox3.Visible = True
            GroupBox2.Visible = False
            Grp_GSTIN.Visible = False
            GroupBox4.Visible = False
        End If
    End Sub

    Private Sub Rb_Multiple_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Multiple.CheckedChanged
        If (Rb_Multiple.Checked = True) Then
            GroupBox2.Visible = True
            GroupBox3.Visible = False
            Grp_GSTIN.Visible = False
            GroupBox4.Visible = False
        End If
    End Sub

    Private Sub Rb_Details_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Details.CheckedChanged
        If (Rb_Details.Checked = True) Then
            Grp_GSTIN.Visible = True
            ' Details mode shows two boxes at once, Grp_GSTIN and GroupBox4.
            GroupBox4.Visible = True
            GroupBox3.Visible = False
            GroupBox2.Visible = False
        End If
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        ' Checking sets all nine type boxes. Unchecking clears all nine, so any boxes the user had
        ' picked by hand are lost.
        If Chk_SelectAll.Checked = True Then
            Chk_Normal.Checked = True
            Chk_TaxCollector.Checked = True
            Chk_TaxDeductor.Checked = True
            Chk_NonResidentForeigntaxpayers.Checked = True
            Chk_InputServiceDistributor.Checked = True
            Chk_UnBodies.Checked = True
            Chk_OtherNotofiedPersons.Checked = True
            Chk_TaxReturnPreparer.Checked = True
            Chk_TemporaryID.Checked = True
        Else
            Chk_Normal.Checked = False
            Chk_TaxCollector.Checked = False
            Chk_TaxDeductor.Checked = False
            Chk_NonResidentForeigntaxpayers.Checked = False
            Chk_InputServiceDistributor.Checked = False
            Chk_UnBodies.Checked = False
            Chk_OtherNotofiedPersons.Checked = False
            Chk_TaxReturnPreparer.Checked = False
            Chk_TemporaryID.Checked = False
        End If
    End Sub

    Private Sub Rb_Select_StateCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Select_StateCode.Click

        Try
            ' Click fires each time the button is clicked, even when it is already checked, so the
            ' picker reopens on every click. Any exception from the dialog is swallowed.
            If Rb_Select_StateCode.Checked = True Then
                Using frm4 As New Frm_StateCode
                    frm4.ShowDialog()
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Rb_Select_Assess_Type_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Select_Assess_Type.Click

        Try

            ' Same pattern as the state-code picker: the dialog opens on every click while
            ' checked, and the Using block disposes it once it closes.
            If Rb_Select_Assess_Type.Checked = True Then
                Using frm4 As New Frm_AssesseeType
                    frm4.ShowDialog()
                End Using
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        ' Checking selects every entry in Lst_SelInputFld; unchecking clears the whole selection.
        If Chk_LstSelFldSelAll.Checked = True Then
            GlobalVariable1.SelectAll(Lst_SelInputFld)
        Else
            GlobalVariable1.UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' Walks the columns from the used range's column count down to 1, so a deletion only shifts
    ''' columns that were already checked. For example, if column 3 of 5 is deleted, old columns 4
    ''' and 5 move left, and the loop continues at 2. An error stops the loop silently, and columns
    ''' already deleted stay deleted.
    ''' </summary>
    Private Sub EmpCol()
        Try

            Dim intColumnUR As Long
            intColumnUR = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            Dim intCol As Long
            For intCol = intColumnUR To 1 Step -1
                With Globals.ThisAddIn.Application.WorksheetFunction
                    ' CountA returns zero only when no cell anywhere in the column holds a value.
                    If .CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(intCol)) = 0 Then
                        If Globals.ThisAddIn.Application.ActiveSheet.cells(1, intCol).value IsNot DBNull.Value Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(intCol).EntireColumn.Delete()
                        End If
                    End If
                End With
            Next intCol

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Shown modally, and disposed when the user closes it.
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub
End Class
