''' <summary>
''' Lets the user pick a field type (numeric, date or character) for stratified random sampling and
''' opens the matching dialog. On OK it clears shared state, sets the shared IsitForSampling flag,
''' closes itself, reloads the global field lists and checks that the chosen type has at least one
''' field before showing that dialog modally. After the dialog returns it clears tabname, then
''' resets the flag and restores the Excel cursor.
''' </summary>
Public Class FrmSatisfiedRandomSampling
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
    End Sub

    Private Sub FrmSatisfiedRandomSampling_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Stylize(Me)
        radioNumeric.Checked = True
        Temp_Visible_SamplingButton = 0
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click

        ' Clearing the globals and gReActualcond first keeps values from an earlier run out of
        ' this one.
        EmptyGlobalVariables()
        gReActualcond = Nothing
        ' Set before any dialog opens, so those dialogs can read it through the shared property
        ' while shown.
        IsitForSampling = True

        If radioNumeric.Checked = True Then
            ' The form closes and DoEvents lets the close be processed before the field lists load
            ' and the next dialog opens.
            Me.Close()
            System.Windows.Forms.Application.DoEvents()
            LoadGlobalVariables()
            ' gCFNum is filled by LoadGlobalVariables just above; with no entries the method
            ' returns here without opening the dialog.
            If gCFNum.Count = 0 Then
                Windows.Forms.MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim frmRandomNumeric As New frmsatisfiedRandomNumeric
            ' ShowDialog blocks until the dialog closes, so tabname is cleared only afterwards.
            frmRandomNumeric.ShowDialog()
            tabname = ""

        End If

        If radioDate.Checked = True Then
            Me.Close()
            System.Windows.Forms.Application.DoEvents()
            LoadGlobalVariables()
            If gCFDate.Count = 0 Then
                Windows.Forms.MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim ffrmdate As New FrmStratifiedRandomDate
            ffrmdate.ShowDialog()
            tabname = ""

        End If

        If radioCharacter.Checked = True Then
            Me.Close()
            System.Windows.Forms.Application.DoEvents()
            LoadGlobalVariables()
            If gCFStr.Count = 0 Then
                Windows.Forms.MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim frmcharacter As New FrmStratifiedRandomCharacter
            frmcharacter.ShowDialog()
            tabname = ""

        End If

        ' Reached only when no branch took an early Exit Sub.
        IsitForSampling = False
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Me.Close()
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Stratified_Random.html")
    End Sub
    ''' <summary>
    ''' Shared, so other forms can read it without a reference to this form.
    ''' </summary>
    Public Shared Property IsitForSampling As Boolean

End Class
