' Ribbon menu handlers that gate a feature, open its dialog, restore Excel's display state and, in
' some handlers, log usage; small helpers map month numbers to abbreviations, decrypt a hex string
' and run a macro in a hidden Excel instance. Most handlers follow one sequence: call
' Verify_WhetherFileSavedInOneDrive and check File_StoredInOneDrive and Multiple_InstanceStatus,
' call LoadGlobalVariables (and sometimes DemoLic_ValidationMsg), then open forms only when
' CheckVal is not 1. The handlers pass state through shared members such as CheckVal, CloseForm,
' GFName, AvailableSheets, gCFAllFields and CompareNColumn_Status, not through arguments. Option
' Compare Text makes every string comparison here case-insensitive, including the "Yes" and "True"
' checks.
Option Compare Text

Imports System.IO
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports PRISAREX_PF

Imports System.Security.Cryptography
Imports WinCAAT.Encryption
Imports System.Net.Mail
Imports Newtonsoft.Json.Linq


Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    '++++++++++Curate-RemovePhantomLINKS++++++++++
    Private Sub Mnu_RemovePhantomLinks_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_RemovePhantomLinks.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            ' Or does not short-circuit, so both flags are read; either being "Yes" ends the
            ' handler before any logging.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception
            ' A failure while checking storage skips the feature entirely but still reaches the
            ' usage logging at End_Tag.
            GoTo End_Tag
        End Try
        Try
            processThread.Show("Validating Worksheets Name...Please Wait")
            LoadGlobalVariables()
            ' A CheckVal of 1 from LoadGlobalVariables blocks the feature; this jump skips the
            ' display restore below.
            If CheckVal = 1 Then
                GoTo End_Tag
            Else
                ' CheckVal is reset to 0 here, so a later handler starts from a cleared flag.
                CheckVal = 0
                EndProgressBar()
                Dim frm As New Frm_RemovePhantomLink
                frm.ShowDialog()
            End If
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This runs after the form even if the form threw, because the exception above is
        ' caught. DisplayAlerts and ScreenUpdating are always switched back on.
        ExcelDisplayAndScreenupdationTrueStatus()

End_Tag:
        Try
            ' The report runs on a background task and is not awaited, so the menu click returns
            ' at once. The Catch only sees errors raised while the task is being scheduled; errors
            ' inside Add_MixPanel stay on the task.
            Task.Run(Function() Add_MixPanel(Mnu_RemovePhantomLinks.Label, Group_Curate.Label, Mnu_Cells.Label))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Maps a two-digit month string to a three-letter name; "01" gives "JAN", "12" gives "DEC".
    ''' Input without the leading zero, such as "1", or any other value, falls to Case Else and is
    ''' returned unchanged.
    ''' </summary>
    Private Function Get_Month_from_Number(ByVal Month_Num As String) As String
        Select Case Month_Num
            Case "01"
                Return "JAN"
            Case "02"
                Return "FEB"
            Case "03"
                Return "MAR"
            Case "04"
                Return "APR"
            Case "05"
                Return "May"
            Case "06"
                Return "JUN"
            Case "07"
                Return "JUL"
            Case "08"
                Return "AUG"
            Case "09"
                Return "SEP"
            Case "10"
                Return "OCT"
            Case "11"
                Return "NOV"
            Case "12"
                Return "DEC"
            Case Else
                Return Month_Num
        End Select
    End Function
    ''' <summary>
    ''' Treats pTextToEncrypt as hex ciphertext and decrypts it with a key built from gwinpwd using
    ''' the Symmetric helper. Any exception, including bad hex or a wrong key, gives Nothing, so
    ''' callers must check for Nothing.
    ''' </summary>
    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        Try
            Dim sym As New Symmetric(Symmetric.Provider.Rijndael, True)
            Dim encryptedData As New Data

            encryptedData.Hex = pTextToEncrypt

            Dim key As Data = sym.Decrypt(encryptedData, New Data(gwinpwd))

            Return key.Text

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' GFName is set before LoadGlobalVariables, so any code that reads it sees this feature name.
    ''' </summary>
    Private Sub Mnu_FromExcel_Click(sender As Object, e As RibbonControlEventArgs)
        GFName = "Send Multiple Mails Through Excel"
        LoadGlobalVariables()
        If CheckVal = 1 Then
        Else
            CheckVal = 0
            Dim frm As New Frm_SendMultipleMails
            frm.ShowDialog()
        End If
        ' DisplayAlerts and ScreenUpdating are switched back on whether or not the form was shown.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub Mnu_FromWord_Click(sender As Object, e As RibbonControlEventArgs)
        GFName = "Send Multiple Mails Through Word"
        LoadGlobalVariables()
        If CheckVal = 1 Then
        Else
            CheckVal = 0
            Dim frm As New Frm_SendMail_AllFormatType
            frm.ShowDialog()
        End If
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub Mnu_RunMacro_Click(sender As Object, e As RibbonControlEventArgs)
        RunExcelMacros("C:\Users\Prisarex-4\Desktop\Invoice_Format_Old.xlsm", "Invoice_Format_Old.xlsm!Module3.ConvertCurrencyToEnglish")
    End Sub
#Region "Functions"
    ''' <summary>
    ''' Opens the workbook in a separate hidden Excel instance, runs the named macro and quits that
    ''' instance.
    ''' </summary>
    Private Sub RunExcelMacros(ByVal Path As String, ByVal MacroName As String)
        Dim objApp As Microsoft.Office.Interop.Excel.Application = CreateObject("Excel.Application")
        Dim Workbook As Microsoft.Office.Interop.Excel.Workbook
        Try
            objApp.Visible = False
            Workbook = objApp.Workbooks.Open(Path)
            objApp.Run(MacroName) 'Runs the macro specified 
            ' After a normal close the variable is set to Nothing, so the Finally block does not
            ' close the workbook a second time.
            Workbook.Close()
            Workbook = Nothing
        Finally
            ' If Open or Run throws, the workbook is closed without saving and the instance still
            ' quits. The exception then propagates, so the message below shows only on success.
            If Workbook IsNot Nothing Then Workbook.Close(False)
            objApp.Quit()
            objApp = Nothing
        End Try
        MsgBox("Macro has ran", MsgBoxStyle.Information)
    End Sub
#End Region
    Private Sub Mnu_CompareNColumn_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_CompareNColumn.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            ' Storage-check exceptions are swallowed here and the handler carries on with the
            ' feature.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                '============Code for Additional Functions added on 20240416=============
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                ' This exit does not call ExcelDisplayAndScreenupdationTrueStatus, unlike the
                ' sheet-count exit above.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The extraction dialog runs first. LoadGlobalVariables runs again after it
                ' closes, so the state it loads is refreshed before the comparison form opens.
                Dim obj As New Frm_ExtractedCompareNColumn
                obj.ShowDialog()
                LoadGlobalVariables()
                Dim frm As New Frm_CompareNColumn
                frm.ShowDialog()
            End If
            ' The most-used counter is updated even when CheckVal blocked the feature, because
            ' this call sits outside the If.
            eCAAT_UpdateMostUsedFunctions("CompareNColumn-Two Files")
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

    Private Sub Mnu_CompareNColumnMultiple_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_CompareNColumnMultiple.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            ' Same gate as the two-file handler.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                '============Code for Additional Functions added on 20240416=============
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Uses the same extraction dialog as the four-file and combined handlers, then
                ' shows the three-file comparison form.
                Dim obj As New Frm_ExtractCompareNColumnMultiple
                obj.ShowDialog()
                LoadGlobalVariables()
                Dim frm As New Frm_CompareNColumnMultiple
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("CompareNColumn-Three Files")
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub
    ''' <summary>
    ''' Identical flow to the three-file handler except for the final form and the most-used label.
    ''' </summary>
    Private Sub Mnu_CompareNColumn4Files_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_CompareNColumn4Files.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                '============Code for Additional Functions added on 20240416=============
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim obj As New Frm_ExtractCompareNColumnMultiple
                obj.ShowDialog()
                LoadGlobalVariables()
                Dim frm As New Frm_CompareNColumnFourFiles
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("CompareNColumn-Four Files")
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

    ''' <summary>
    ''' Combined entry point: the extraction dialog sets CompareNColumn_Status, which decides
    ''' whether the two-, three- or four-file comparison form opens.
    ''' </summary>
    Private Sub Mnu_Compare_N_Column_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Compare_N_Column.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception
            GoTo End_tag
        End Try

        Try
            LoadGlobalVariables()
            ' Column names are cleaned before the CloseForm check. A CloseForm of "True" ends the
            ' feature early.
            RemovingSpecialCharctersFromColumnName()
            ' The "True" check is case-insensitive under Option Compare Text. This path restores the
            ' display and goes straight to usage logging.
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                GoTo End_Tag
            End If
            DemoLic_ValidationMsg()
            ' Unlike the separate compare handlers, a blocked license jumps to End_Tag, so usage
            ' is still logged but the most-used counter is not updated.
            If CheckVal = 1 Then
                EndProgressBar()
                GoTo End_Tag
            Else
                CheckVal = 0
                EndProgressBar()
                '============Code for Additional Functions added on 20240416=============
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim obj As New Frm_ExtractCompareNColumnMultiple
                obj.ShowDialog()
                LoadGlobalVariables()
                ' These comparisons ignore case. Any other status, such as an empty one after the
                ' dialog is cancelled, opens no form but still updates the most-used counter
                ' below.
                If CompareNColumn_Status = "TwoFiles" Then
                    Dim frm As New Frm_CompareNColumn
                    frm.ShowDialog()
                ElseIf CompareNColumn_Status = "ThreeFiles" Then
                    Dim frm As New Frm_CompareNColumnMultiple
                    frm.ShowDialog()
                ElseIf CompareNColumn_Status = "FourFiles" Then
                    Dim frm As New Frm_CompareNColumnFourFiles
                    frm.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("CompareNColumn")
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
' Paths that jump here by GoTo skip ExcelDisplayAndScreenupdationTrueStatus unless they call it
' first. The Exit Sub paths above skip the logging.
End_Tag:

        Try
            ' The label sent combines a "Comparative -" prefix with the menu label, in the
            ' Investigate group.
            Task.Run(Function() Add_MixPanel("Comparative -" & Mnu_Compare_N_Column.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_IdentifySpecificChar_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_IdentifySpecificChar.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception
            ' As in the other End_Tag handlers, a storage-check failure skips straight to logging.
            GoTo End_tag
        End Try

        ' From here to the label nothing is inside a Try, so an exception from LoadGlobalVariables
        ' or the form leaves the handler without restoring the display or logging usage.
        GFName = "Identify TrailingSpacesNRows"

        LoadGlobalVariables()
        RemovingSpecialCharctersFromColumnName()
        If CloseForm = "True" Then
            ExcelDisplayAndScreenupdationTrueStatus()
            GoTo End_Tag
        End If

        ' Unlike the compare handlers, no license message is shown here; only CheckVal gates the
        ' form.
        If CheckVal = 1 Then
            GoTo End_Tag
        Else
            CheckVal = 0
            EndProgressBar()
            Dim frm As New Frm_IdentifySpecificCharacter
            frm.ShowDialog()
        End If
        ExcelDisplayAndScreenupdationTrueStatus()
End_Tag:

        Try
            ' Logged under the Analyse group with the Identify menu label, whichever path reached
            ' End_Tag.
            Task.Run(Function() Add_MixPanel(Mnu_IdentifySpecificChar.Label, Group_Analyse.Label, Mnu_Identify.Label))
        Catch ex As Exception
        End Try
    End Sub

End Class
