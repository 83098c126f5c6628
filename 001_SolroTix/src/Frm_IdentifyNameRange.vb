' Lists every defined name in the active workbook in a three-column list view, pairing each with
' the active sheet's name and the address the name resolves to there. Load fills the list. View
' selects the chosen name's range on the active sheet. Delete removes the name from Excel and
' drops its row. Both buttons read the name from subitem 1 of the first selected row, so they rely
' on the column order that Load sets up.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Public Class Frm_IdentifyNameRange
    Public tempstr() As String
    Public tempnode As ListViewItem
    Dim res As String
    Dim range1 As String
#Region "Variables"

    ''' <summary>
    ''' Set from the selected row by View and Delete just before it is used.
    ''' </summary>
    Private DefinedName As String = ""



#End Region


    Private Sub Frm_IdentifyNameRange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Every branch sets the same tip text, so the flags make no difference here.
        If eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "Identify Named Ranges"

        ElseIf eCAAT_TS_SelectState = True Then
            GlobalVariable1.QuickTip = "Identify Named Ranges"
        Else
            GlobalVariable1.QuickTip = "Identify Named Ranges"
        End If

        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        Lvw_NameRanges.View = View.Details

        ' Clearing first leaves exactly these three columns, which keeps the name at subitem index
        ' 1.
        Lvw_NameRanges.Columns.Clear()

        Lvw_NameRanges.Columns.Add("Sheet Name", 120)
        Lvw_NameRanges.Columns.Add("Defined Name", 120)
        Lvw_NameRanges.Columns.Add("Ranges", 80)


        ' Names are collected before anything is added so the empty case can close the form
        ' without showing a blank list.
        Dim namarr As New ArrayList

        ' Excel's Names collection is 1-based, so the loop runs from 1 to Count. The workbook's
        ' Names hold workbook-level names as well as sheet-scoped ones.
        For i = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Names.Count

            namarr.Add(Globals.ThisAddIn.Application.ActiveWorkbook.Names.Item(i).Name)


        Next

        If namarr.Count = 0 Then
            MessageBox.Show("No Named ranges are present in the active workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            For i = 0 To namarr.Count - 1
                Try
                    ' A name that cannot be resolved from the active sheet raises a COMException,
                    ' so its Ranges column stays empty.
                    range1 = Globals.ThisAddIn.Application.ActiveSheet.Range(namarr(i)).Address
                Catch ex As System.Runtime.InteropServices.COMException
                    range1 = String.Empty
                End Try
                ' Sheet, name and address each become one subitem.
                res = Globals.ThisAddIn.Application.ActiveSheet.Name & "," & namarr(i).ToString & "," & range1
                ' The sheet column always shows the active sheet, whichever sheet the name points
                ' to.
                tempstr = New String() {CStr(Globals.ThisAddIn.Application.ActiveSheet.Name), namarr(i).ToString, range1}
                tempnode = New ListViewItem(tempstr)
                Lvw_NameRanges.Items.Add(tempnode)

            Next
        End If

        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Delete.Click
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        ' AndAlso skips the prompt when no row is selected.
        If Lvw_NameRanges.SelectedItems.Count > 0 AndAlso MessageBox.Show("Do you want to Delete the specified Name Range?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            DefinedName = CType(Lvw_NameRanges.SelectedItems(0).SubItems(1).Text, String)
            Globals.ThisAddIn.Application.Names.Item(DefinedName).Delete()
            ' The row is removed only after Excel's Delete returns, so a failed delete leaves the
            ' list unchanged.
            Lvw_NameRanges.SelectedItems(0).Remove()
        End If
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub

    Private Sub Btn_View_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_View.Click
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        If Lvw_NameRanges.SelectedItems.Count = 0 Then Exit Sub
        DefinedName = CType(Lvw_NameRanges.SelectedItems(0).SubItems(1).Text, String)
        Globals.ThisAddIn.Application.ActiveSheet.Range(DefinedName).select()

        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub
    Sub Load_NamedRanges()

    End Sub

    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click

        If eCAAT_BI_SelectState = True Then
            ' BI is checked before TS, so the BI help file wins when both flags are set.
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "IdentifyNamedRanges.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "IdentifyNamedRanges.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "IdentifyNamedRanges.html")
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using objfrmQuick As New Frm_TipOftheDay
            objfrmQuick.ShowDialog()
        End Using
    End Sub
End Class
