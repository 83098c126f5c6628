' Sets up the key-field summarize form from shared field lists and global flags, and restores
' Excel settings on cancel. At load, fields from gCFOrderFields that appear in gCFNum or gCFMoney
' fill the accumulate list, gCFAllFields fills the index combo, and gCFOrderFields fills the
' input-field list. Option Compare Text makes the = comparison against eLambda_Status
' case-insensitive.
Option Compare Text

Partial Public Class FrmASKeyField
    Inherits System.Windows.Forms.Form

    Private Sub FrmASKeyField_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reads the active workbook's name at load. With no workbook open, ActiveWorkbook is
        ' Nothing and the name is not read.
        If Globals.ThisAddIn.Application.ActiveWorkbook IsNot Nothing Then
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        End If
        If eCAAT_BI_SelectState = True Then
            QuickTip = "KeyField Summarize"
        Else
            QuickTip = "KeyField Summarize"
        End If
        '------ 20170326 Key Field Summarize
        Try
            Stylize(Me)
            lstAccuSelFlds.Items.Clear()
            Dim i As Integer
            For i = 0 To gCFOrderFields.Count - 1
                ' A field present in both gCFNum and gCFMoney is added twice, once by each check.
                If (gCFNum.Contains(gCFOrderFields(i).ToString) = True) Then
                    lstAccuSelFlds.Items.Add(gCFOrderFields(i))
                End If
                If (gCFMoney.Contains(gCFOrderFields(i).ToString) = True) Then
                    lstAccuSelFlds.Items.Add(gCFOrderFields(i))
                End If
            Next
            buttonNewIndex.Visible = False
            Dim i1 As Integer
            For i1 = 0 To gCFAllFields.Count - 1
                ' Each field yields an ascending and a descending entry, e.g. "Amount" gives
                ' "Amount/A" and "Amount/D" at indexes 2k and 2k+1.
                cboAvailIndex.Items.Add(gCFAllFields(i1) & "/A") : cboAvailIndex.Items.Add(gCFAllFields(i1) & "/D")
            Next
            cboAvailIndex.DropDownStyle = ComboBoxStyle.DropDownList
            ' If gCFAllFields is empty this throws, and the Catch skips the remaining defaults
            ' below, including AddGroupByFieldsPre.
            cboAvailIndex.SelectedIndex = 0
            chkBoxCount.CheckState = CheckState.Checked
            chkBoxTotal.CheckState = CheckState.Checked
            OptAll.Checked = True
            AddGroupByFieldsPre(lstGrpSelFlds)
        Catch ex As Exception
        End Try

        '---- 20170519 Compare two workbooks
        Try
            Dim i1 As Integer
            For i1 = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(i1).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try
        ' Removing page 0 shifts every remaining tab down by one index.
        TabControl1.TabPages.RemoveAt(0)
        Try
            ' The blank first entry lets index 0 mean no operator.
            Cbo_ComputeCond.Items.Add("")
            Cbo_ComputeCond.Items.Add("+")
            Cbo_ComputeCond.Items.Add("-")
            Cbo_ComputeCond.Items.Add("*")
            Cbo_ComputeCond.Items.Add("/")
        Catch ex As Exception
        End Try
        Cbo_ComputeCond.SelectedIndex = 0

        '------- 20171228 Sheet name with Template
        If eLambda_Status = "True" Then
            ' Matches "True" in any letter case, because of Option Compare Text.
            Rb_ExcelSheet.Checked = True
        End If

    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' Clears the modified flag and turns Excel's screen updating and alerts back on before
        ' closing.
        SavedTemplate_ModifiedStatus = "False"
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
        GC.Collect()
    End Sub
End Class
