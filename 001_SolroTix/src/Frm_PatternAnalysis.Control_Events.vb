' Event handlers for the pattern analysis form: closing it, opening context help, taking a filter
' condition from a dialog, selecting all fields or statistics, switching between one and two
' summary fields, and keeping the trend-line value list and the trend condition box in step with
' the inputs. Most handlers only read or set controls on this form, but several also share state
' through project-wide variables such as the saved-template flag, the help-file paths, the mode
' flags and the analytical filter text. The four rule combo handlers rebuild the same list, so a
' change to any rule refreshes it.
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Web.HttpUtility
Imports ADODB
Imports System.Drawing
Imports D2i.Windows.Forms
Imports System.Threading.Thread
Imports System.Windows.Forms.DataVisualization.Charting

Imports ExpandableGridView
Imports WINCER_TAB
Imports System.Data.Common


Imports Microsoft.Office.Interop
Imports WINCER_PF
Imports WINCER_GRD
Imports System.Math
Imports Newtonsoft.Json.Linq
Imports System.Data.Odbc

Imports Microsoft.Win32
Imports Newtonsoft.Json

Imports System.Windows
Imports System.Web.UI
Imports Microsoft.Office.Interop.Word

Partial Public Class Frm_PatternAnalysis
    Inherits System.Windows.Forms.Form


#Region "  TOP BUTTON - Cancel  "

    ''' <summary>
    ''' Resets the modified flag, which is held as the string "False", before closing. The
    ''' statements after Close still run within this handler and turn the host application's alerts
    ''' and screen updating back on.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True


    End Sub
#End Region

#Region " TOP BUTTON - HELP "

    ''' <summary>
    ''' Picks a help topic from three flags. When Svr_sCAAT_Active is True nothing is shown. The
    ''' eCAAT_BI_SelectState branch uses the BI help file and the other branch uses the general one.
    ''' For example, with BI off, sampling off and trend lines on, the topic shown is
    ''' ABCDAnalysisTrendlines.html from gReHelpFile.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ABCDAnalysisTrendlines.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ABCD.html")
                End If
            Else
                If Sampling_Status = True Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ABCDAnalysis.html")
                Else
                    If TrendLineStatus = True Then
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ABCDAnalysisTrendlines.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ABCDAnalysisMIS.html")
                    End If
                End If
            End If
        End If
    End Sub

#End Region

#Region " STEP 3 BUTTON FX "

    ''' <summary>
    ''' ShowDialog blocks until the filter dialog closes. The text box then takes whatever
    ''' gSoAPAnalyticalFilter holds at that point, however the dialog was closed. The dialog is
    ''' disposed only after that value has been read.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim FX As New FrmAnaliticalFilter
        FX.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        FX.Dispose()
    End Sub

#End Region

#Region "LIST CHECK HEADER CHECK__ ALL CHECKED - chk_LstSelFldSelAll_CheckedChanged"

    ''' <summary>
    ''' The header check box drives the whole input-field list through the SelectAll and UnSelectAll
    ''' helpers.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

#End Region

#Region "Two/One Fields Radio Button Click Event"

    ''' <summary>
    ''' Only this radio button is handled. When another button in its group is chosen, this one
    ''' becomes unchecked and the Else branch hides the second summary field. The later step label
    ''' is renumbered to match: "STEP 5:" with two fields and "STEP 4:" with one.
    ''' </summary>
    Private Sub Rb_Sum2Flds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Sum2Flds.CheckedChanged
        Try
            If Rb_Sum2Flds.Checked = True Then
                Lbl_SummaryField.Visible = True
                Cbo_SummaryField.Visible = True
                Label11.Text = "STEP 5:"
                Label11.ForeColor = Drawing.Color.Blue
                Label9.Visible = True
                Label16.Visible = True
            Else
                Lbl_SummaryField.Visible = False
                Cbo_SummaryField.Visible = False
                Label11.Text = "STEP 4:"
                Label11.ForeColor = Drawing.Color.Blue
                Label9.Visible = False
                Label16.Visible = False
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "select All and remove Check"

    ''' <summary>
    ''' Handled on Click rather than CheckedChanged, so only a user click spreads the state to the
    ''' six statistic boxes. Code that sets Chk_SelectAll.Checked leaves them unchanged. The ElseIf
    ''' covers every case the If does not.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.Click
        Try
            If Chk_SelectAll.Checked = True Then
                Chk_Count.Checked = True
                Chk_Sum.Checked = True
                Chk_Average.Checked = True
                Chk_Maximum.Checked = True
                Chk_Minimum.Checked = True
                Chk_MVF.Checked = True
            ElseIf Chk_SelectAll.Checked = False Then
                Chk_Count.Checked = False
                Chk_Sum.Checked = False
                Chk_Average.Checked = False
                Chk_Maximum.Checked = False
                Chk_Minimum.Checked = False
                Chk_MVF.Checked = False

            End If
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Trendline Value load"

    ''' <summary>
    ''' Rebuilds the trend-line list with five entries: one "ABCD - " entry per rule box in rule
    ''' order, followed by "All". The first entry is then selected. For example, if rule 1 shows
    ''' "X", entry 0 reads "ABCD - X". If any rule box has no selection yet, the exception stops the
    ''' rebuild and is swallowed, leaving only the entries added before it.
    ''' </summary>
    Private Sub Cbo_ABCDRule1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_ABCDRule1.SelectedIndexChanged
        Try
            cbo_TrendLineValue.Items.Clear()
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule1.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule2.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule3.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule4.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("All")
            cbo_TrendLineValue.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same rebuild as for rule 1, so the list always reflects all four rules and the selection
    ''' returns to the first entry.
    ''' </summary>
    Private Sub Cbo_ABCDRule2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_ABCDRule2.SelectedIndexChanged
        Try
            cbo_TrendLineValue.Items.Clear()
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule1.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule2.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule3.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule4.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("All")
            cbo_TrendLineValue.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same rebuild as for rule 1, triggered by rule 3.
    ''' </summary>
    Private Sub Cbo_ABCDRule3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_ABCDRule3.SelectedIndexChanged
        Try
            cbo_TrendLineValue.Items.Clear()
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule1.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule2.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule3.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule4.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("All")
            cbo_TrendLineValue.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same rebuild as for rule 1, triggered by rule 4.
    ''' </summary>
    Private Sub Cbo_ABCDRule4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_ABCDRule4.SelectedIndexChanged
        Try
            cbo_TrendLineValue.Items.Clear()
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule1.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule2.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule3.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("ABCD - " & Cbo_ABCDRule4.SelectedItem.ToString())
            cbo_TrendLineValue.Items.Add("All")
            cbo_TrendLineValue.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any text that IsNumeric rejects clears the whole box rather than dropping only the last
    ''' character. For example, "12" is kept while "12a" becomes empty. Setting the text to "" fires
    ''' this event again, but IsNumeric("") is False and the text is already empty, so the loop ends
    ''' there.
    ''' </summary>
    Private Sub txt_TrendCondtion_TextChanged(sender As Object, e As EventArgs) Handles txt_TrendCondtion.TextChanged
        If IsNumeric(txt_TrendCondtion.Text) Then
        Else
            txt_TrendCondtion.Text = ""
        End If
    End Sub
#End Region

End Class
