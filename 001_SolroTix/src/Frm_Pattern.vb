' Prepares an Excel add-in dialog for pattern analysis when it loads. It records the active
' workbook name, picks a quick-tip label from global mode flags, and fills the field lists from
' the global collections gCFAllFields, gCFNum and gCFOrderFields. It then shows, hides or enables
' controls and removes tab pages depending on TrendLineStatus and Sampling_Status. Option Compare
' Text makes string comparisons case-insensitive, so the eLambda_Status check also matches "true"
' or "TRUE".
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_Pattern
    Inherits System.Windows.Forms.Form

    Friend WithEvents rb_newsheet As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Activesheet As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_ChartOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_DisplayForm As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_WorkSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Maximum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Minimum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Average As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Sum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_Sparklines As System.Windows.Forms.GroupBox
    Friend WithEvents rb_winLoss As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Column As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Lines As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

    ''' <summary>
    ''' Set once in the Load handler to the name of the workbook that was active when the form
    ''' opened.
    ''' </summary>
    Dim Cp As String '---current workbookname

    Private Sub Frm_Pattern_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' This line is not inside a Try block, so an exception here stops the rest of the Load
        ' handler.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

        ' A true TrendLineStatus gives "for Patterns" in both branches. Sampling_Status is checked
        ' only when eCAAT_BI_SelectState is false. For example, BI state false, trend false and
        ' sampling true gives "Sampling - Patterns".
        If eCAAT_BI_SelectState = True Then
            If TrendLineStatus = True Then
                QuickTip = "for Patterns"
            Else
                QuickTip = "Patterns"
            End If
        Else
            If TrendLineStatus = True Then
                QuickTip = "for Patterns"
            Else
                If Sampling_Status = True Then
                    QuickTip = "Sampling - Patterns"
                Else
                    QuickTip = "Patterns"
                End If
            End If
        End If
        '------------------------------Filling the Cbo & Lst - Analysis Tab
        Try

            ' Both controls are cleared and then given "None" at index 0, so item i of
            ' gCFAllFields lands at list index i+1. The combo box lists only the gCFNum fields.
            cboAnalysisField.Items.Clear()
            Lst_AnalysisFld.Items.Clear()
            Lst_AnalysisFld.Items.Add("None")
            For i As Integer = 0 To gCFAllFields.Count - 1
                Lst_AnalysisFld.Items.Add(gCFAllFields(i).ToString)
            Next i

            cboAnalysisField.Items.Add("None")
            For j As Integer = 0 To gCFNum.Count - 1
                cboAnalysisField.Items.Add(gCFNum(j).ToString)
            Next

        Catch ex5 As Exception
        End Try
        ' Placed after the Try block, so it runs even when filling the lists above fails.
        Cbo_SelectFld.SelectedIndex = 0

        '------------------------------Filling the Cbo & Lst - Selected Items Tab
        Try
            ' Copies gCFOrderFields in their stored order. An exception part way through is
            ' swallowed and leaves the list partly filled.
            For K As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(K).ToString)
            Next K
            Chk_LstSelFldSelAll.Checked = True
        Catch ex14 As Exception
        End Try
        ' In trend-line mode GroupBox6 is hidden further down, so this enabled state only shows
        ' when trend lines are off.
        If GlobalVariable1.Sampling_Status = True Then
            GroupBox6.Enabled = False
        Else
            GroupBox6.Enabled = True
        End If

        Try

            ' Trend mode shows the trend controls and seeds the defaults 1, 25 and "9". The
            ' integers are converted to text when assigned to Text.
            If TrendLineStatus = True Then
                Grp_PriFieldSort.Visible = True
                Grp_TrendResultsOptions.Visible = True
                lbl_trendline.Visible = True
                cbo_TrendLineValue.Visible = True
                Chk_Count_Occurrence.Visible = True
                txt_TrendCondtion.Visible = True
                txt_TrendCondtion.Text = 1
                txt_Resultcondition.Text = 25
                cbo_TrendLineValue.SelectedIndex = 0
                txtResultIncrementValue.Text = "9"
                GroupBox2.Enabled = False
                GroupBox6.Visible = False
                Rb_Summary.Visible = False
            Else
                Grp_PriFieldSort.Visible = False
                Grp_TrendResultsOptions.Visible = False
                lbl_trendline.Visible = False
                cbo_TrendLineValue.Visible = False
                Chk_Count_Occurrence.Visible = False
                txt_TrendCondtion.Visible = False
                txtResultIncrementValue.Text = ""
                Rb_Summary.Visible = True
                GroupBox2.Enabled = True
                GroupBox6.Visible = True
            End If

        Catch ex As Exception
        End Try



        ' Runs in every mode, and the tabs after index 3 move down one place.
        TabControl1.TabPages.RemoveAt(3)


        Try


            If TrendLineStatus = True Then

            Else
                ' This removal runs after the one at index 3 so the indices still point at the
                ' intended tabs. With tabs 0 to 3, the result is that original tabs 0 and 2
                ' remain. In the reverse order, the first removal would shift the pages and
                ' RemoveAt(3) would hit a different tab.
                TabControl1.TabPages.RemoveAt(1)

            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
