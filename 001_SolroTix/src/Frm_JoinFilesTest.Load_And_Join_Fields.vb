' Builds a join condition between a primary sheet and one or more secondary sheets or workbooks,
' keeping the result in the shared string AItem. On load, the form fills the primary-file box from
' the shared tab name, the primary fields from the ordered or full field list, and the secondary
' checklist from the available sheets. The multiple-workbook option lists the files in a chosen
' folder, leaving out the active workbook stored in Cp. The equal button checks that the two
' selected fields have matching types, then appends or replaces a condition in AItem and shows
' AItem as the single entry of lst_Cond. Option Compare Text makes the =, InStr and Remove string
' checks below case-insensitive.
Option Compare Text

Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Math
Imports WINCER_PF
Imports WINCER_GRD
Imports System.Management.Instrumentation
Imports System.Management
Imports Microsoft.Office.Core
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Tools

Partial Public Class Frm_JoinFilesTest
    Inherits System.Windows.Forms.Form

#Region "Functions"

    Private Sub Frm_JoinFilesTest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim TabName, ConstraintFile As String
        Dim i As Integer
        Try
            ' Clears the shared condition strings and sheet list so that conditions from an
            ' earlier use of the form do not carry over.
            GlobalVariable1.AItem = ""
            GlobalVariable1.AItem1 = ""
            GlobalVariable1.ShtNo.Clear()

            lst_Cond.Items.Clear()

            Call GlobalVariable1.Stylize(Me)

            TabName = GlobalVariable1.tabname
            ' Strips the $ and quote marks from the sheet name, so a name such as 'Sales$' is
            ' shown as Sales.
            TabName = TabName.Replace("$", "")
            TabName = TabName.Replace("'", "")
            Cbo_PriFile.Items.Add(TabName)

            Cbo_PriFile.Focus()
            ' Index 0 is the name that was just added.
            Cbo_PriFile.SelectedIndex = 0

            lst_PriFld.Items.Clear()
            ' The ordered field list is used only when it holds as many fields as the full list;
            ' otherwise every field is shown in its original order.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = 0 To gCFOrderFields.Count - 1
                    lst_PriFld.Items.Add(gCFOrderFields(i))
                    SelectFld.Add(gCFOrderFields(i))
                Next i
            Else
                For i = 0 To gCFAllFields.Count - 1
                    lst_PriFld.Items.Add(gCFAllFields(i))
                    SelectFld.Add(gCFAllFields(i))
                Next i
            End If

            For i = 0 To AvailableSheets.Count - 1
                ConstraintFile = AvailableSheets.Item(i)
                ConstraintFile = ConstraintFile.Replace("$", "")
                ConstraintFile = ConstraintFile.Replace("'", "")
                Chlb_SecFile.Items.Add(ConstraintFile)
            Next i

            ' Removes the first entry equal to AVSheet, so the current sheet cannot be picked as
            ' its own secondary. If no entry matches, nothing is removed.
            Chlb_SecFile.Items.Remove(GlobalVariable1.AVSheet)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Try
            ' Cp is stored so that the folder listing can skip the active workbook. If there is no
            ' active workbook, the exception is swallowed and the box stays empty.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Cbo_ActiveWb_Name.Items.Add(Cp)
            Cbo_ActiveWb_Name.SelectedIndex = 0
        Catch
        End Try

        Cbo_MultipleWb.Visible = False
        Label2.Visible = False
    End Sub

    Private Sub Rb_MultipleWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_MultipleWorkbook.CheckedChanged

        If Rb_MultipleWorkbook.Checked = True Then
            Try
                Cbo_MultipleWb.Visible = True
                Label2.Visible = True
            Catch
            End Try

            Try
                Cbo_MultipleWb.Items.Clear()
                Dim fd As New FolderBrowserDialog
                Dim NewFolderButton As Boolean = Not (fd.ShowNewFolderButton)
                If fd.ShowDialog = DialogResult.OK Then
                    If fd.SelectedPath.Count <> 0 Then
                        ' The trailing backslash makes Dir list files inside the folder; Dir
                        ' returns the first file name it finds and each Dir() call the next.
                        xDirect = fd.SelectedPath & "\"

                        xFname = Dir(xDirect)

                        Do While xFname <> ""
                            ' The active workbook was never added to the list, so this Remove
                            ' leaves the list unchanged and the file is simply skipped.
                            If Cp = xFname Then
                                Cbo_MultipleWb.Items.Remove(xFname)
                            Else
                                Cbo_MultipleWb.Items.Add(xFname)
                            End If
                            xFname = Dir()
                        Loop
                    End If
                Else
                    ' When the dialog is cancelled, the handler exits before the list selection
                    ' below.
                    EndProgressBar()
                    Exit Sub
                End If

            Catch
            End Try

        End If
        If Cbo_MultipleWb.Items.Count > 0 Then Cbo_MultipleWb.SelectedIndex = 0
    End Sub

    Private Sub Btn_Eql_Click(sender As Object, e As EventArgs) Handles Btn_Eql.Click

        Dim secfld, varItem, tempItem As ArrayList
        Dim pfqd, sfqd As ArrayList
        Dim priflept, secflept As New ArrayList

        secfld = New ArrayList
        varItem = New ArrayList
        tempItem = New ArrayList
        pfqd = New ArrayList
        sfqd = New ArrayList
        priflept = New ArrayList
        secflept = New ArrayList

        ' If nothing is selected, SelectedItem is Nothing, which VB treats as equal to "", so this
        ' check also catches a missing selection.
        If lst_PriFld.SelectedItem = "" Then
            MessageBox.Show("Please select a primary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            ' Setting DialogResult to None keeps the form open after the message.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        If lst_SecFld.SelectedItem = "" Then
            MessageBox.Show("Please select a secondary field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub

        End If

        Dim RelSecF, RelPrimF As Object
        RelSecF = RelSecFlds(lst_SecFld.SelectedItem)
        RelPrimF = RelPriFlds(lst_PriFld.SelectedItem)

        ' Both field types are normalised with TyrpReturn before they are compared.
        RelSecF = TyrpReturn(RelSecF)
        RelPrimF = TyrpReturn(RelPrimF)

        ' Each click appends the selected primary fields to ArySample, so repeated clicks
        ' accumulate entries.
        For Each I As Object In lst_PriFld.SelectedItems
            ArySample.Add(I)
        Next


        If RelPrimF = RelSecF Then

            If Rb_And.Checked = True Then

                JoinFileOperation = "True"

                ' With tabname Sales, field ID, setabname Cust and field CID, this gives
                ' "[Sales].[ID] = [Cust].[CID] AND ". If the same text is already in AItem, the
                ' handler exits without adding it again.
                Dim AndCond As String = "[" & tabname & "].[" & lst_PriFld.SelectedItem & "] = [" & setabname & "].[" & lst_SecFld.SelectedItem & "] AND "
                If InStr(AItem, AndCond) > 0 Then Exit Sub
                AItem = AItem & AndCond

            ElseIf Rb_Or.Checked = True Then

                JoinFileOperation = "False"

                Dim OrCond As String = "[" & tabname & "].[" & lst_PriFld.SelectedItem & "] = [" & setabname & "].[" & lst_SecFld.SelectedItem & "] OR "
                If InStr(AItem, OrCond) > 0 Then Exit Sub
                AItem = AItem & OrCond

            Else

                ' When neither AND nor OR is chosen, conditions for multiple workbooks accumulate
                ' under the pf alias. A single-workbook condition replaces AItem entirely.
                If Rb_MultipleWorkbook.Checked = True Then

                    AItem = AItem & "pf.[" & lst_PriFld.SelectedItem & "] = [" & setabname & "].[" & lst_SecFld.SelectedItem & "] AND "
                Else
                    AItem = "pf.[" & lst_PriFld.SelectedItem & "] = [" & setabname & "].[" & lst_SecFld.SelectedItem & "]"
                End If

            End If

            For i As Integer = 0 To lst_Cond.Items.Count - 1

                Try
                    ' The list is left alone if it already shows exactly this text.
                    If AItem = lst_Cond.Items(i) Then
                        Exit Sub
                    End If
                Catch
                End Try
            Next

            ' The list always holds one entry: the whole accumulated condition string.
            lst_Cond.Items.Clear()
            lst_Cond.Items.Add(AItem)

            Exit Sub

        Else

            MessageBox.Show("Selected fields Data type mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None

        End If

    End Sub

    Private Sub Btn_Remove_Click(sender As Object, e As EventArgs) Handles Btn_Remove.Click
        Dim Condition As Integer

        Try
            If lst_Cond.SelectedItem = Nothing Then
                MessageBox.Show("Please select the condition", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Condition = lst_Cond.SelectedIndex
                lst_Cond.Items.RemoveAt(Condition)
                ' The removed entry was the whole of AItem, so AItem is cleared and the next
                ' condition starts a new string.
                AItem = ""
            End If

        Catch
        End Try
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Excel's alerts and screen updating are turned back on after the form closes.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

#End Region

End Class
