' Event handlers for a character-stratification form that sets up intervals, looks up a field's
' range and picks the records and output to use. The Auto Fill and Free Intervals radio buttons
' switch the interval grid between a read-only grid driven by the Min, Max and Increment boxes
' with the Fill button, and a grid the user edits directly. Choosing a field runs MIN and MAX
' queries through OleDb, against either a fixed database file or the workbook at path s, and puts
' the results into Min and Max boxes that ignore typing. Modal dialogs supply a filter condition,
' an Excel output location and tips, and shared globals such as gSoAPAnalyticalFilter and
' gCFTotalRows carry values in and out.
Imports System.Data.OleDb
Partial Public Class Frm_CharAnalysis
    Inherits System.Windows.Forms.Form

#Region "Buttons"
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' The saved template is flagged as unmodified before the form closes, and then the host
        ' application's alerts and screen updating are turned back on.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' Help is shown only when Svr_sCAAT_Active is False. eCAAT_BI_SelectState picks which help
        ' file to open, and both files open the same topic page.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "CharacterStratum.html")
            ElseIf ((eCAAT_BI_SelectState = False)) Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "CharacterStratum.html")
            End If
        End If
    End Sub
#End Region
#Region "Radio Buttons"
    Private Sub radioAutoFill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioAutoFill.CheckedChanged
        ' CheckedChanged also fires when this option is unchecked, so the If limits the work to
        ' the moment it becomes selected. Clearing the rows throws away any intervals the user
        ' typed in the other mode.
        If radioAutoFill.Checked Then
            txtResultCharStratMinValue.Enabled = True
            txtResultCharStratMaxValue.Enabled = True
            txtResultCharStratIncrementValue.Enabled = True
            dgIntervals.AllowUserToAddRows = False
            buttonFill.Enabled = True
            dgIntervals.Rows.Clear()
            dgIntervals.ReadOnly = True
            Label4.Text = "STEP 3:"
        End If
    End Sub
    Private Sub radioFreeIntervals_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioFreeIntervals.CheckedChanged
        If radioFreeIntervals.Checked Then
            ' This reverses Auto Fill: the grid becomes editable with a new-row line, and the
            ' range inputs and the Fill button are disabled.
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.AllowUserToResizeRows = True
            txtResultCharStratMinValue.Enabled = False
            txtResultCharStratMaxValue.Enabled = False
            txtResultCharStratIncrementValue.Enabled = False
            dgIntervals.Rows.Clear()
            buttonFill.Enabled = False
            dgIntervals.ReadOnly = False
            Label4.Text = "(CUSTOMIZE)"
        End If
    End Sub
#End Region
#Region "Combo Boxes"
    ''' <summary>
    ''' Fills the read-only Min and Max boxes from the chosen field. When Svr_sCAAT_Active is True or "None" is chosen,
    ''' no query runs, and both boxes are set to empty.
    ''' </summary>
    Private Sub cboCharStratFieldToStrat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCharStratFieldToStrat.SelectedIndexChanged
        Dim MinValue As String = ""
        Dim MaxValue As String = ""
        ' Index 0 is skipped, so the first entry never runs a query.
        If Svr_sCAAT_Active = False And cboCharStratFieldToStrat.SelectedIndex > 0 Then
            Dim SQLSelString As Object
            Dim SQLSelString2 As Object
            ' The column name comes from the combo's displayed text, wrapped in brackets, and the
            ' table name comes from tabname.
            SQLSelString = "Select min([" & sender.Text & "]) From [" & tabname & "]"
            Dim ClientadoConOLD As OleDbConnection
            ' In demo mode a fixed database file is opened. Otherwise the workbook at s is opened
            ' with HDR=YES, so column names are taken from its first row.
            If gREeCAATDemo Then
                ClientadoConOLD = New OleDbConnection(("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"))
            Else
                ClientadoConOLD = New OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;"""))
            End If
            ClientadoConOLD.Open()
            Dim SQLSelcmdOLD As OleDbCommand = New OleDbCommand(SQLSelString, ClientadoConOLD)
            SQLSelcmdOLD.CommandType = CommandType.Text
            Dim SQLSelcmdOLDDataReader As OleDbDataReader
            SQLSelcmdOLDDataReader = SQLSelcmdOLD.ExecuteReader
            ' An aggregate returns a single row. If the column holds only nulls, DBNull.ToString
            ' gives an empty string.
            While SQLSelcmdOLDDataReader.Read()
                resultqry = SQLSelcmdOLDDataReader(0).ToString()
            End While
            SQLSelcmdOLDDataReader.Close()
            MinValue = resultqry
            ' The first reader is closed before this second command runs on the same open
            ' connection.
            SQLSelString2 = "Select max([" & sender.Text & "]) From [" & tabname & "]"
            Dim SQLSelcmdOLD2 As OleDbCommand = New OleDbCommand(SQLSelString2, ClientadoConOLD)
            SQLSelcmdOLD2.CommandType = CommandType.Text
            Dim SQLSelcmdOLDDataReader2 As OleDbDataReader
            SQLSelcmdOLDDataReader2 = SQLSelcmdOLD2.ExecuteReader
            While SQLSelcmdOLDDataReader2.Read()
                resultqry = SQLSelcmdOLDDataReader2(0).ToString()
            End While
            SQLSelcmdOLDDataReader2.Close()
            MaxValue = resultqry
            ClientadoConOLD.Close()
        End If
        ' When the lookup is skipped, both boxes are cleared to empty strings.
        txtResultCharStratMinValue.Text = MinValue
        txtResultCharStratMaxValue.Text = MaxValue
    End Sub
#End Region
#Region "CheckBox"
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub
#End Region
#Region "COMMAND BUTTONS"
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        ' The dialog hands back its condition through the global gSoAPAnalyticalFilter, which is
        ' read after the dialog closes and before the form is disposed.
        Dim frm As New FrmAnaliticalFilter
        frm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        frm.Dispose()
    End Sub
#End Region
#Region "OPTION BUTTONS"
    ''' <summary>
    ''' Neither option handler checks the Checked state. Each one just sets whether the range boxes
    ''' are enabled.
    ''' </summary>
    Private Sub OptAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub
    Private Sub OptRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' The range defaults to the whole table. For example, with gCFTotalRows = 500 both limits
        ' are capped at 500, From starts at 1 and To starts at 500.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub
#End Region
#Region "Text Boxes"
    Private Sub buttonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClear.Click
        ' Clear empties the grid in either interval mode.
        dgIntervals.Rows.Clear()
    End Sub
    Private Sub txtResultCharStratMinValue_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResultCharStratMinValue.KeyDown
        ' Every key press is suppressed, so the Min and Max boxes change only through the field
        ' lookup.
        e.SuppressKeyPress = True
    End Sub
    Private Sub txtResultCharStratMaxValue_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResultCharStratMaxValue.KeyDown
        e.SuppressKeyPress = True
    End Sub
#End Region

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' The location dialog opens only when this option becomes checked. The Rb_ResultForm
        ' branch does nothing.
        If Rb_ExcelSheet.Checked = True Then
            Dim frm As New Frm_ExcelSheet_Location()
            frm.ShowDialog()
            frm.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then
        End If
    End Sub
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using frm As New Frm_TipOftheDay()
            frm.ShowDialog()
        End Using
    End Sub
End Class
