' Fills and toggles the controls of the identify-changes form. Choosing a workbook in either
' workbook combo opens that file through the ACE OLE DB provider, lists its tables as sheet names
' and selects the first one, which raises the sheet combo's own change event. For the first
' workbook, that event reads the row-1 header cells through Excel interop into Lb_Newsheet and
' Pri_SelFieldOrder. The handlers share the form fields SelWBFilePath and FileLocation, so
' BrowseBtn_Click has to set FileLocation before it selects the second workbook combo's item.
' Option Compare Text makes the = and <> string tests in this file case-insensitive, but it does
' not change Contains or StartsWith.
Option Compare Text
Imports System.IO

Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmIdentifyChanges
    Inherits System.Windows.Forms.Form

#Region " Declaration "
#End Region

#Region "Highlight changes Section"

#Region "Click Events"
    ''' <summary>
    ''' Click is used rather than CheckedChanged, so Panel_Changed follows the box only when the
    ''' user clicks it, not when code sets Checked.
    ''' </summary>
    Private Sub CheckChangedHighlight_Click(sender As Object, e As EventArgs) Handles Chk_ChangedHighlight.Click
        If Chk_ChangedHighlight.Checked = True Then
            Panel_Changed.Visible = True
        Else
            Panel_Changed.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Panel_NotChanged is shown or hidden in the same way, driven by the unchanged-highlight box.
    ''' </summary>
    Private Sub CheckUnChangedHighlight_Click(sender As Object, e As EventArgs) Handles Chk_UnChangedHighlight.Click
        If Chk_UnChangedHighlight.Checked = True Then
            Panel_NotChanged.Visible = True
        Else
            Panel_NotChanged.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the saved-template modified status and closes the form. The two Excel settings after
    ''' Me.Close still run because Close does not leave the method, so alerts and screen updating
    ''' are always switched back on.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' The mode flags are tested in order BI, TS, Pro, and the first one that is True picks the
    ''' help file and topic. If none is set, the general help file opens at IdentifyChanges.html.
    ''' </summary>
    Private Sub Help_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "HighlightChanges.html")

        ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "IdentifyFormat.html")

        ElseIf GlobalVariable1.eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, HelpNavigator.Topic, "CellWiseChanges.html")

        Else
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "IdentifyChanges.html")

        End If
    End Sub
#End Region

#Region "Combo Box Indexchanged Event"
    ''' <summary>
    ''' Lists the sheets of the second workbook in ComboSheetName2. The path comes from the open
    ''' Excel workbook when RadioExcel is checked, otherwise from the browsed file. Any error is
    ''' swallowed, which leaves the sheet list empty.
    ''' </summary>
    Private Sub ComboWorkBookName2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboWorkBookName2.SelectedIndexChanged
        Dim MyConnection As New OleDbConnection
        Dim SchemaTable As New DataTable
        ComboSheetName2.Items.Clear()
        ' Reset first, so a failed lookup leaves no path from an earlier pick. The same field is
        ' set by ComboWorkBookName1's handler, so it holds whichever workbook was chosen last.
        SelWBFilePath = Nothing

        Try
            ' Comparing a String with Nothing in VB tests for no text, so nothing happens while
            ' the combo shows no workbook name.
            If ComboWorkBookName2.Text <> Nothing Then
                If RadioExcel.Checked = True Then
                    SelWBFilePath = Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName2.Text).FullName
                Else
                    ' BrowseBtn_Click sets FileLocation before it selects this combo's item, so
                    ' the browsed path is already in place here.
                    SelWBFilePath = FileLocation
                End If
                ' HDR=YES makes the provider treat the first row of each sheet as column names.
                ' The same connection string form is used in all three handlers.
                MyConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWBFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                Try
                    MyConnection.Open()
                    ' With every restriction left as Nothing, the provider returns all of its
                    ' table entries for the file.
                    SchemaTable = MyConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    For i As Integer = 0 To SchemaTable.Rows.Count - 1
                        Dim ApJobName As String = SchemaTable.Rows(i)("TABLE_NAME").ToString()
                        ' Contains is case-sensitive whatever the Option Compare setting, so only
                        ' these exact spellings are skipped.
                        If ApJobName.Contains("FilterDatabase") Or ApJobName.Contains("ExternalData") Then
                            Continue For
                        Else
                            ' The quotes and the sheet suffix are stripped for display: "'Q1
                            ' Sales$'" becomes "Q1 Sales$'", then "Q1 Sales$", then "Q1 Sales",
                            ' and "Data$" becomes "Data". TrimEnd removes every trailing "$", not
                            ' just one.
                            ApJobName = ApJobName.TrimStart("'")
                            ApJobName = ApJobName.TrimEnd("'")
                            ApJobName = ApJobName.TrimEnd("$")
                            ComboSheetName2.Items.Add(ApJobName.ToString())
                        End If
                    Next
                    If ComboSheetName2.Items.Count <> 0 Then
                        ' Selecting the first sheet raises ComboSheetName2's SelectedIndexChanged
                        ' event.
                        ComboSheetName2.SelectedIndex = 0
                    End If
                Catch ex As Exception
                    ' After this Close, control falls through to the Close below. Calling Close on
                    ' an already closed OleDbConnection raises no error.
                    MyConnection.Close()
                End Try
                MyConnection.Close()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck. Acting only on check lets RadioExcel's
    ''' handler refill the combos when the choice moves back.
    ''' </summary>
    Private Sub RadioLocation_CheckedChanged(sender As Object, e As EventArgs) Handles RadioLocation.CheckedChanged
        If RadioLocation.Checked = True Then
            BrowseBtn.Visible = True
            TextFilePath.Visible = True
            ComboWorkBookName2.Items.Clear()
            ComboSheetName2.Items.Clear()

        End If
    End Sub

    Private Sub RadioExcel_CheckedChanged(sender As Object, e As EventArgs) Handles RadioExcel.CheckedChanged
        If RadioExcel.Checked = True Then
            BrowseBtn.Visible = False
            TextFilePath.Visible = False
            Dim WB As Object
            ' The Workbooks collection is walked late-bound, and each open workbook's name is
            ' appended. The combo is emptied by RadioLocation_CheckedChanged when the user
            ' switches away.
            For Each WB In Globals.ThisAddIn.Application.Workbooks
                ComboWorkBookName2.Items.Add(WB.name)
            Next
        End If
    End Sub

    Private Sub BrowseBtn_Click(sender As Object, e As EventArgs) Handles BrowseBtn.Click
        OpenFileDialog1.Title = "Please Select a File"
        OpenFileDialog1.InitialDirectory = "My Documents:\"
        OpenFileDialog1.Filter = "Excel files (*.xls,*.xlsx)|*.xls;*.xlsx"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.FileName = ""
        ' Cancelling leaves the path box, FileLocation and the combo as they were.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextFilePath.Text = OpenFileDialog1.FileName.ToString()
            Dim FullPath As String = TextFilePath.Text
            Dim Arr() As String = FullPath.Split("\")
            ' The last segment after splitting on "\" is the file name, so a path ending
            ' \Reports\Q1.xlsx gives Q1.xlsx.
            Dim FileName As String = Arr(Arr.Length - 1)
            ' This has to come before the SelectedIndex assignment below, because that assignment
            ' runs ComboWorkBookName2_SelectedIndexChanged, which reads FileLocation while
            ' RadioExcel is unchecked.
            FileLocation = FullPath.ToString()
            ComboWorkBookName2.Items.Clear()
            ComboWorkBookName2.Items.Add(FileName)
            ComboWorkBookName2.SelectedIndex = 0
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Output to a new sheet shows all four option boxes and enables GroupBox2.
    ''' </summary>
    Private Sub RB_DisplayNewSheet_CheckedChanged(sender As Object, e As EventArgs) Handles RB_DisplayNewSheet.CheckedChanged
        If RB_DisplayNewSheet.Checked = True Then
            Chk_ChangedHighlight.Visible = True
            Chk_UnChangedHighlight.Visible = True
            Chk_AddComments.Visible = True
            Chk_ExtractListOfChanges.Visible = True
            GroupBox2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Showing both sheets keeps only the two highlight boxes, hides the comment and extract
    ''' options, and disables GroupBox2.
    ''' </summary>
    Private Sub Rb_DisplayBothSheets_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_DisplayBothSheets.CheckedChanged
        If Rb_DisplayBothSheets.Checked = True Then
            Chk_ChangedHighlight.Visible = True
            Chk_UnChangedHighlight.Visible = True
            Chk_AddComments.Visible = False
            Chk_ExtractListOfChanges.Visible = False
            GroupBox2.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Works like the second workbook's handler but always takes the path from an open Excel
    ''' workbook. After listing the sheets, it moves the selection to the sheet named by
    ''' GlobalVariable1.AVSheet.
    ''' </summary>
    Private Sub ComboWorkBookName1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboWorkBookName1.SelectedIndexChanged
        Dim MyConnection As New OleDbConnection
        Dim SchemaTable As New DataTable
        ComboSheetName1.Items.Clear()
        SelWBFilePath = Nothing
        Try
            If ComboWorkBookName1.Text <> Nothing Then
                SelWBFilePath = Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName1.Text).FullName
                MyConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWBFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Try
                    MyConnection.Open()
                    SchemaTable = MyConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    For i As Integer = 0 To SchemaTable.Rows.Count - 1
                        Dim ApJobName As String = SchemaTable.Rows(i)("TABLE_NAME").ToString()
                        If ApJobName.Contains("FilterDatabase") Or ApJobName.Contains("ExternalData") Then
                            Continue For
                        Else
                            ApJobName = ApJobName.TrimStart("'")
                            ApJobName = ApJobName.TrimEnd("'")
                            ApJobName = ApJobName.TrimEnd("$")
                            ComboSheetName1.Items.Add(ApJobName.ToString())
                        End If
                    Next
                    If ComboSheetName1.Items.Count <> 0 Then
                        ComboSheetName1.SelectedIndex = 0
                    End If
                Catch ex As Exception
                    MyConnection.Close()
                End Try
                MyConnection.Close()
            End If
            ' Under Option Compare Text, "data" matches "Data" here. With no match, the first
            ' sheet selected above stays selected. With no workbook chosen, the list is empty and
            ' the loop does nothing.
            For i As Integer = 0 To ComboSheetName1.Items.Count - 1
                If ComboSheetName1.Items(i).ToString() = GlobalVariable1.AVSheet Then
                    ComboSheetName1.SelectedIndex = i
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The list is cleared first, so it never holds more than one pairing. The new-sheet field is
    ''' checked before the old one. Picking "Amount" and "Amt" adds "Amount  &lt;----&gt;  Amt".
    ''' </summary>
    Private Sub Btn_SelectField_Click(sender As Object, e As EventArgs) Handles Btn_SelectField.Click
        Lb_SelectedField.Items.Clear()
        Try
            If Lb_Newsheet.SelectedItem Is Nothing OrElse Lb_Newsheet.SelectedItem.ToString() = Nothing Then
                MessageBox.Show("Please select the field to compare new sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf Lb_OldSheet.SelectedItem Is Nothing OrElse Lb_OldSheet.SelectedItem.ToString() = Nothing Then
                MessageBox.Show("Please select the field to compare old sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Lb_SelectedField.Items.Add(Lb_Newsheet.SelectedItem.ToString() + "  <---->  " + Lb_OldSheet.SelectedItem.ToString())
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' GroupBox1 and its two labels are enabled and shown together, or disabled and hidden
    ''' together.
    ''' </summary>
    Private Sub Chk_CompareFields_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_CompareFields.CheckedChanged
        If Chk_CompareFields.Checked = True Then
            GroupBox1.Enabled = True
            Label10.Visible = True
            Label11.Visible = True
        Else
            GroupBox1.Enabled = False
            Label10.Visible = False
            Label11.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds Lb_Newsheet and Pri_SelFieldOrder for the chosen sheet of the first workbook.
    ''' EmpCol runs before either Try, so an error it raises is not caught here.
    ''' </summary>
    Private Sub ComboSheetName1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboSheetName1.SelectedIndexChanged
        EmpCol()
        Dim n As Integer

        Try
            ' A fresh list is made each time, so the field order from a previously chosen sheet is
            ' not carried over.
            Pri_SelFieldOrder = New ArrayList()
            Lb_Newsheet.Items.Clear()
            Dim tmp_Lb_Newsheet As New ArrayList
            Try
                ' The sheet is looked up by name in the workbook chosen in ComboWorkBookName1.
                ' Blank header cells are skipped, so the list can be shorter than
                ' the column count.
                Dim LColCount = Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName1.Text).Worksheets(ComboSheetName1.SelectedItem.ToString()).UsedRange.Columns.Count
                ' Cells(1, i) counts from column A. A header row of "ID", an empty cell and
                ' "Name", with a count of 3, gives ID and Name.
                For i = 1 To LColCount

                    If Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName1.Text).Worksheets(ComboSheetName1.SelectedItem.ToString()).Cells(1, i).value IsNot Nothing Then
                        tmp_Lb_Newsheet.Add(Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName1.Text).Worksheets(ComboSheetName1.SelectedItem.ToString()).Cells(1, i).value)
                    End If
                Next
            Catch ex As Exception

            End Try

            Try
                Dim NewFieldList As New ArrayList()
                Dim MyConnection As New System.Data.OleDb.OleDbConnection

                Dim SchemaTable As New DataTable
                Dim SchemaTable_Fields As New DataTable
                ' This connection's data source is GlobalVariable1.s, not SelWBFilePath.
                MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                MyConnection.Open()

                SchemaTable = MyConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                ' The SelectedItem object is stored as text. After the branches below, setabname
                ' keeps its quoted or $ form once this handler ends.
                GlobalVariable1.setabname = ComboSheetName1.SelectedItem
                ' Builds the table name OLE DB expects for this sheet. Names with a space, a
                ' leading digit 0-9, or one of the listed symbols become 'Name$', and the rest
                ' become Name$. Example: "Q1 Sales" gives "'Q1 Sales$'" and "Data" gives "Data$".
                ' The column query below filters on this exact string.
                If GlobalVariable1.setabname.Contains(" ") Then
                    GlobalVariable1.setabname = "'" & GlobalVariable1.setabname & "$'"
                ElseIf GlobalVariable1.setabname.StartsWith("0") Or GlobalVariable1.setabname.StartsWith("1") Or GlobalVariable1.setabname.StartsWith("2") Or GlobalVariable1.setabname.StartsWith("3") Or GlobalVariable1.setabname.StartsWith("4") Or GlobalVariable1.setabname.StartsWith("5") Or GlobalVariable1.setabname.StartsWith("6") Or GlobalVariable1.setabname.StartsWith("7") Or GlobalVariable1.setabname.StartsWith("8") Or GlobalVariable1.setabname.StartsWith("9") Then
                    GlobalVariable1.setabname = "'" & GlobalVariable1.setabname & "$'"
                ElseIf GlobalVariable1.setabname.StartsWith("@") Or GlobalVariable1.setabname.StartsWith("!") Or GlobalVariable1.setabname.StartsWith("#") Or GlobalVariable1.setabname.StartsWith("$") Or GlobalVariable1.setabname.StartsWith("%") Or GlobalVariable1.setabname.StartsWith("^") Or GlobalVariable1.setabname.StartsWith("&") Or GlobalVariable1.setabname.StartsWith("*") Or GlobalVariable1.setabname.StartsWith("`") Then
                    GlobalVariable1.setabname = "'" & GlobalVariable1.setabname & "$'"
                ElseIf GlobalVariable1.setabname.Contains("-") Or GlobalVariable1.setabname.Contains(".") Or GlobalVariable1.setabname.Contains(",") Or GlobalVariable1.setabname.Contains("@") Or GlobalVariable1.setabname.Contains("!") Or GlobalVariable1.setabname.Contains("#") Or GlobalVariable1.setabname.Contains("$") Or GlobalVariable1.setabname.Contains("%") Or GlobalVariable1.setabname.Contains("^") Or GlobalVariable1.setabname.Contains("&") Or GlobalVariable1.setabname.Contains("*") Or GlobalVariable1.setabname.Contains("`") Then
                    GlobalVariable1.setabname = "'" & GlobalVariable1.setabname & "$'"
                Else
                    GlobalVariable1.setabname = GlobalVariable1.setabname & "$"
                End If
                ' The Columns restriction slots are catalog, schema, table and column. Only the
                ' table is given, so just this sheet's columns come back.
                SchemaTable_Fields = MyConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.setabname, Nothing})
                For j As Integer = 0 To SchemaTable_Fields.Rows.Count - 1
                    ' n is never assigned in this method, so it stays 0, and every column is
                    ' tested against the first row of the table list.
                    If SchemaTable.Rows(n)("TABLE_TYPE").ToString() = "TABLE" Then
                        Dim ColType As Object
                        ColType = SchemaTable_Fields.Rows(j)("DATA_TYPE")

                        'datatype = string
                        If ColType = 130 Or ColType = 201 Or ColType = 129 Or ColType = 202 Then
                            Lb_Newsheet.Items.Add(SchemaTable_Fields.Rows(j)("COLUMN_NAME").ToString())
                            NewFieldList.Add(SchemaTable_Fields.Rows(j)("COLUMN_NAME").ToString())

                            'datatype = number
                        ElseIf ColType = 3 Or ColType = 4 Or ColType = 2 Or ColType = 14 Or ColType = 5 Or ColType = 131 Or ColType = 16 Or ColType = 21 Or ColType = 19 Or ColType = 18 Or ColType = 17 Or ColType = 20 Then
                            Lb_Newsheet.Items.Add(SchemaTable_Fields.Rows(j)("COLUMN_NAME").ToString())
                            NewFieldList.Add(SchemaTable_Fields.Rows(j)("COLUMN_NAME").ToString())

                            'datatype for date
                        ElseIf ColType = 7 Or ColType = 133 Or ColType = 135 Or ColType = 131 Then
                            Lb_Newsheet.Items.Add(SchemaTable_Fields.Rows(j)("COLUMN_NAME").ToString())
                            NewFieldList.Add(SchemaTable_Fields.Rows(j)("COLUMN_NAME").ToString())

                        ElseIf ColType = 6 Then
                            Lb_Newsheet.Items.Add(SchemaTable_Fields.Rows(j)("COLUMN_NAME").ToString())
                            NewFieldList.Add(SchemaTable_Fields.Rows(j)("COLUMN_NAME").ToString())
                        End If
                    End If
                Next
                MyConnection.Close()

                ' The OLE DB names are cleared and the box is refilled from the header cells, in
                ' column order. Pri_SelFieldOrder gets the same values in the same order. This
                ' runs only if the whole schema query above succeeded, so a failure there leaves
                ' Pri_SelFieldOrder empty.
                Lb_Newsheet.Items.Clear()
                For i As Integer = 0 To tmp_Lb_Newsheet.Count - 1

                    Lb_Newsheet.Items.Add(tmp_Lb_Newsheet(i).ToString())
                    Pri_SelFieldOrder.Add(tmp_Lb_Newsheet(i).ToString())
                Next
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

#End Region

#End Region

End Class
