' Shows a form listing total-style labels such as Total, Sum and the spellings of subtotal and
' grand total, with a hidden text box placed inside the list box for in-place editing. Cancel
' closes the form and turns the host Office application's alerts and screen updating back on, and
' Help opens a topic picked by which selection flag is set.
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Partial Public Class Frm_HarmoniseWorksheet
    Inherits System.Windows.Forms.Form

#Region "Load Event"
    Private Sub Frm_HarmoniseWorksheet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All four branches assign the same QuickTip text, so the result does not depend on which
        ' flag is set.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Harmonise Sheet(s)"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Harmonise Sheet(s)"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Harmonise Sheet(s)"
        Else
            QuickTip = "Harmonise Sheet(s)"
        End If

        ' Empties HarmoniseSheet_ArrayColNo at each load, so entries from an earlier showing do
        ' not carry over.
        HarmoniseSheet_ArrayColNo.Clear()

        ' Add TextBox to ListBox Control
        editBox = New TextBox()
        editBox.Location = New Point(0, 0)
        editBox.Size = New Size(0, 0)
        editBox.Hide()
        ' As a child of ListBox1, the editor's location is relative to the list box; it stays
        ' hidden and zero-sized until moved and shown.
        ListBox1.Controls.AddRange(New Control() {editBox})
        editBox.Text = ""
        AddHandler editBox.KeyPress, AddressOf EditOver
        AddHandler editBox.LostFocus, AddressOf FocusOver
        editBox.BackColor = Color.Beige
        editBox.Font = New Font("Varanda", 15, FontStyle.Underline Or FontStyle.Regular,
                                GraphicsUnit.Pixel)
        editBox.ForeColor = Color.Blue
        editBox.BorderStyle = BorderStyle.FixedSingle

        ' Adding listBox Items
        ListBox1.Items.Add("Total")
        ListBox1.Items.Add("Sum")
        ListBox1.Items.Add("Sub_Total")
        ListBox1.Items.Add("Sub-Total")
        ListBox1.Items.Add("SubTotal")
        ListBox1.Items.Add("Grand_Total")
        ListBox1.Items.Add("Grand-Total")
        ListBox1.Items.Add("GrandTotal")


        ' Selecting index 0 ("Total") means an item is always current when the key handlers run.
        ListBox1.SelectedIndex = 0
        AddHandler ListBox1.DoubleClick, AddressOf listBox1_DoubleClick
        AddHandler ListBox1.KeyDown, AddressOf listBox1_KeyDown
        AddHandler ListBox1.KeyPress, AddressOf listBox1_KeyPress
    End Sub
#End Region

#Region "Button Cancel Click"
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Close does not end this method, so the two settings below are still restored afterwards.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
#End Region

#Region "Button Help Click"
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' BI is tested before TS and Pro, so when several flags are true BI's help file wins; Pro
        ' and the default use the plural topic name.
        If eCAAT_BI_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "HarmoniseSheet.html")
        ElseIf eCAAT_TS_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "HarmoniseSheet.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "HarmoniseSheets.html")
        Else
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "HarmoniseSheets.html")
        End If
    End Sub
#End Region
End Class
