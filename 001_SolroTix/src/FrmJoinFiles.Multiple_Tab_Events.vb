' Event handlers for the join form's tabs. They build join conditions from a chosen primary and
' secondary field, list the sheets of a workbook picked on the multiple-workbook tab, and keep
' option checkboxes, radio buttons and output-location controls in step. Option Compare Text makes
' every string comparison here case-insensitive, including the empty-selection checks, tab names,
' duplicate conditions and the skipped sheet name. FillStatistics opens its own OLE DB connection
' and leaves its result in the class field Validation.
Option Compare Text
Imports System.Collections
Imports System.Math
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.Devices
Imports VB = Microsoft.VisualBasic

Partial Public Class FrmJoinFiles 'THIS IS THE JOIN FORM.
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Eql_Click(sender As Object, e As EventArgs) Handles Btn_Eql.Click

        Dim bjoinFldFrmPrimFile As New ArrayList
        Dim bjoinFldFrmSecFile As New ArrayList
        Dim ajoinFldFrmPrimFile As New ArrayList
        Dim ajoinFldFrmSecFile As New ArrayList
        Dim cjoinFldFrmPrimFile As New ArrayList
        Dim cjoinFldFrmSecFile As New ArrayList
        Dim djoinFldFrmPrimFile As New ArrayList
        Dim djoinFldFrmSecFile As New ArrayList
        Dim aTyrp1
        Dim aTyrp2

        ' Comparing an unselected item (Nothing) with "" is True in Visual Basic, so no selection
        ' shows the message; DialogResult None keeps the form open.
        If lst_PriFld.SelectedItem = "" Then
            MessageBox.Show("Please select a primary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If
        If lst_SecFld.SelectedItem = "" Then
            MessageBox.Show("Please select a secondary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If
        ' Each field's type comes from its own lookup, primary from RelPriFlds and secondary from
        ' RelSecFlds1, and both go through TyrpReturn; only equal results may be joined.
        aTyrp1 = RelSecFlds1(lst_SecFld.SelectedItem)
        aTyrp2 = RelPriFlds(lst_PriFld.SelectedItem)
        aTyrp1 = TyrpReturn(aTyrp1)
        aTyrp2 = TyrpReturn(aTyrp2)
        If aTyrp2 = aTyrp1 Then
            ' The matching-fields list is cleared before the duplicate check, so it is emptied
            ' even when no condition gets added.
            lstJoinMatchingFlds.Items.Clear()
            ' Example: tabname "Sales", field "ID", setabname "Cust", field "CustID" gives
            ' "[Sales].[ID] = [Cust].[CustID]".
            Dim si As Object = ("[" & tabname & "].[") & lst_PriFld.SelectedItem & "] = [" & setabname & "].[" & lst_SecFld.SelectedItem & "]"
            ' An existing equal condition ends the handler without adding; under text comparison
            ' "[sales].[id]" counts as equal to "[Sales].[ID]". Errors while comparing an item are
            ' ignored and the scan goes on.
            For i = 0 To lst_Cond.Items.Count - 1
                Try
                    If si = lst_Cond.Items.Item(i) Then
                        Exit Sub
                    End If
                Catch
                End Try
            Next
            lst_Cond.Items.Add(si)
        Else
            MessageBox.Show("Selected fields Data type mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = System.Windows.Forms.DialogResult.None
        End If
    End Sub
    Private Sub Btn_Remove_Click(sender As Object, e As EventArgs) Handles Btn_Remove.Click

        Try

            ' With nothing selected only the message shows; otherwise the selected index is
            ' removed, and any error is swallowed.
            If lst_Cond.SelectedItem = Nothing Then
                MessageBox.Show("Please select the condition", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim si As Integer = lst_Cond.SelectedIndex
                lst_Cond.Items.RemoveAt(si)
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Chk_MultipleWb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_MultipleWb.SelectedIndexChanged
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' Every selection appends the name, so picking the same workbook twice adds it twice.
            AryLstWbName.Add(Chk_MultipleWb.SelectedItem.ToString)
        Catch ex As Exception

        End Try
        Try
            Cbo_SecFile.Items.Clear()
            Cbo_SecFile.Items.Add("-Please select worksheet-")
            ' The name is joined straight onto xDirect with no separator added, e.g. "C:\Data\"
            ' and "Book.xlsx" give "C:\Data\Book.xlsx".
            ActiveSheetName = Chk_MultipleWb.SelectedItem.ToString
            Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' Sheets are read from ActiveWorkbook, so this relies on the workbook just opened
            ' becoming active.
            Dim ASheetCount As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            For i = 1 To ASheetCount
                SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name
                ' The sheet named by AVSheet is left out of the list, matched case-insensitively.
                If SheetName = AVSheet Then
                    Continue For

                End If
                Cbo_SecFile.Items.Add(SheetName)
            Next
            ' Index 0 is the placeholder entry, so no real sheet starts out selected.
            Cbo_SecFile.SelectedIndex = 0
            ' Alerts are off so closing by name raises no save prompt, then they are turned back
            ' on.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    Private Sub Chk_MW_SelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_MW_SelectAll.CheckedChanged
        Try
            ' The select-all box copies its state to all four output checkboxes; the ElseIf is
            ' simply the unchecked case.
            If Chk_MW_SelectAll.Checked Then
                Chk_MatchBothTabl.Checked = True
                Chk_PriFile.Checked = True
                Chk_SecFile.Checked = True
                Chk_AllPriFile.Checked = True
            ElseIf Chk_MW_SelectAll.Checked = False Then
                Chk_MatchBothTabl.Checked = False
                Chk_PriFile.Checked = False
                Chk_SecFile.Checked = False
                Chk_AllPriFile.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Rb_MB_Active_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_MB_Active.CheckedChanged
        Try
            ' Choosing the active workbook hides the source-file and path controls and unchecks
            ' the source-file box.
            If Me.Rb_MB_Active.Checked Then
                Me.Chk_SourceFile.Visible = False
                Me.Chk_SourceFile.Checked = False
                Me.txt_path.Visible = False
                Me.txt_name.Visible = False
                Me.btn_path.Visible = False
                Me.Label7.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Rb_MB_New_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_MB_New.CheckedChanged
        Try
            ' Choosing a new workbook shows and checks the source-file box and shows the path
            ' controls.
            If Me.Rb_MB_New.Checked Then
                Me.Chk_SourceFile.Visible = True
                Me.Chk_SourceFile.Checked = True
                Me.txt_path.Visible = True
                Me.txt_name.Visible = True
                Me.btn_path.Visible = True
                Me.Label7.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btn_path_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_path.Click
        Try
            ' The path box changes only when the dialog returns OK.
            If Me.FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                txt_path.Text = Me.FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub tabCtrlRelationJoinFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabCtrlRelationJoinFiles.SelectedIndexChanged
        Try
            ' This parses as (Name = "Multiple") = True, so it only tests the tab name and picks
            ' the radio button for that tab.
            If tabCtrlRelationJoinFiles.SelectedTab.Name = "Multiple" = True Then
                Rb_MultipleWorkbook.Checked = True
            ElseIf tabCtrlRelationJoinFiles.SelectedTab.Name = "JoinFiles" = True Then
                Rb_ActiveWorkBook.Checked = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Chk_Select_Spec_Flds_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_Select_Spec_Flds.CheckedChanged
        Try
            ' Asking for specific fields moves to TabPage1 and clears both select-all boxes;
            ' unchecking sets both boxes again.
            If Chk_Select_Spec_Flds.Checked Then
                tabCtrlRelationJoinFiles.SelectedTab = TabPage1
                chk_SelectAllPrimaryFields.Checked = False
                chk_SelectAllSecondaryFields.Checked = False
            ElseIf Chk_Select_Spec_Flds.Checked = False Then
                chk_SelectAllPrimaryFields.Checked = True
                chk_SelectAllSecondaryFields.Checked = True

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Counts the distinct values of the selected secondary field in the selected sheet and stores
    ''' the count in Validation. Errors are not caught here and reach the caller, but the connection
    ''' is disposed either way.
    ''' </summary>
    Private Sub FillStatistics()
        Dim SConnection As System.Data.OleDb.OleDbConnection
        If gREeCAATDemo = True Then
            SConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            ' HDR=YES makes the sheet's first row the column names, so the field name from the
            ' list can be used in brackets.
            SConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        Try
            SConnection.Open()
            Dim SSQlQuery As String = Nothing
            Dim SSQL_Command As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand()
            ' Excel sheets are addressed as tables with a trailing $, e.g. "Sheet1" becomes
            ' [Sheet1$]; a null sheet selection fails in ToString.
            SSQlQuery = "SELECT Count(*) As N From (SELECT DISTINCT([" & lstJoinSecFlds.SelectedItem & "]) From [" & cboJoinSecFiles.SelectedItem.ToString() & "$])"
            SSQL_Command = New System.Data.OleDb.OleDbCommand(SSQlQuery, SConnection)
            Dim SSQL_Reader As System.Data.OleDb.OleDbDataReader = SSQL_Command.ExecuteReader
            ' Count(*) returns a single row, so the loop sets Validation once.
            While SSQL_Reader.Read()
                Validation = CInt((SSQL_Reader(0).ToString))
            End While
            SSQL_Reader.Close()
            SSQL_Command.Cancel()
        Finally
            SConnection.Dispose()
        End Try
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' The location group is visible only while Excel-sheet output is chosen.
        If Rb_ExcelSheet.Checked Then
            Grb_SelectLocation.Visible = True
        Else
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using tp As New Frm_TipOftheDay
            tp.ShowDialog()
        End Using
    End Sub

    Private Sub tabCtrlRelationJoinFiles_Click(sender As Object, e As EventArgs) Handles tabCtrlRelationJoinFiles.Click
        Try
            If tabCtrlRelationJoinFiles.SelectedTab.Name = "Multiple" = True Then
                ' Setting the radio button False and then True makes its CheckedChanged run again
                ' even when it was already checked.
                Rb_MultipleWorkbook.Checked = False
                Rb_MultipleWorkbook.Checked = True
            ElseIf tabCtrlRelationJoinFiles.SelectedTab.Name = "JoinFiles" = True Then
                Rb_ActiveWorkBook.Checked = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboJoinSecFiles_KeyDown(sender As Object, e As KeyEventArgs) Handles cboJoinSecFiles.KeyDown
        ' Any key press closes the dropdown list.
        cboJoinSecFiles.DroppedDown = False
    End Sub

End Class
