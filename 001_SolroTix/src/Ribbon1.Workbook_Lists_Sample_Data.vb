' Builds the sub-menus that list every open workbook and its worksheets, and runs the Consolidate,
' sheet index, sample-data and help ribbon commands. Each menu builder makes one sub-menu per
' workbook and one button per worksheet, and marks the active workbook and sheet with an icon. The
' command handlers share the same guard: Verify_WhetherFileSavedInOneDrive sets
' File_StoredInOneDrive and Multiple_InstanceStatus, and a "Yes" in either stops the command. The
' two sample-data handlers unpack a workbook from the resources into a per-user folder the first
' time, and then open that copy. Option Compare Text makes every "=" between strings below
' case-insensitive, so a name such as "ECAAT_TEST_DATA1.XLSX" still matches.
Option Compare Text

Imports Microsoft.Office.Tools.Ribbon
Imports System.IO
Imports Microsoft.Office.Interop.Excel


Partial Public Class Ribbon1
    Inherits RibbonBase

    ''' <summary>
    ''' Rebuilds the menu from scratch each time it drops down, so closed or renamed workbooks never
    ''' linger. Excel collections are 1-based, so each 0-based loop index gets +1. With Book1 and
    ''' Book2 open, each holding three sheets, this gives sub-menus WB1 and WB2 and buttons
    ''' WB1Sheet1 through WB2Sheet3. Any error is swallowed by the empty Catch, which leaves the
    ''' menu built only up to the failing item.
    ''' </summary>
    Private Sub Mnu_Workbooks_ItemsLoading(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Workbooks.ItemsLoading
        Try
            Dim WbCount = Globals.ThisAddIn.Application.Workbooks.Count
            Mnu_Workbooks.Items.Clear()
            For WbLoop = 0 To WbCount - 1
                Dim ActiveBookName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                Dim Wb As RibbonMenu = Globals.Factory.GetRibbonFactory().CreateRibbonMenu
                Wb.Label = Globals.ThisAddIn.Application.Workbooks(WbLoop + 1).Name
                Wb.Name = "WB" & WbLoop + 1
                Mnu_Workbooks.Items.Add(Wb)
                ' The workbook that is active at the moment the menu opens gets the ok icon, and
                ' every other workbook gets the plain Excel icon.
                If Wb.Label = ActiveBookName Then
                    Wb.Image = My.Resources.ok_icon
                Else
                    Wb.Image = My.Resources.Office_excel_xlsx_icon
                End If
                Dim SheetCount = Globals.ThisAddIn.Application.Workbooks(WbLoop + 1).Worksheets.Count
                For SheetLoop = 0 To SheetCount - 1
                    Dim ActiveSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.name
                    Dim Sheet As RibbonButton = Globals.Factory.GetRibbonFactory().CreateRibbonButton
                    Sheet.Label = Globals.ThisAddIn.Application.Workbooks(WbLoop + 1).Worksheets(SheetLoop + 1).name
                    Sheet.Name = "WB" & WbLoop + 1 & "Sheet" & SheetLoop + 1
                    ' The Tag records the owning workbook's name, because sheet labels alone
                    ' repeat across workbooks, such as Sheet1 in both Book1 and Book2.
                    Sheet.Tag = Globals.ThisAddIn.Application.Workbooks(WbLoop + 1).Name
                    ' Both the workbook and the sheet name must match. If Book1!Sheet1 is active,
                    ' this keeps Book2's Sheet1 from also getting the check icon.
                    If (Sheet.Tag = ActiveBookName) And (Sheet.Label = ActiveSheetName) Then
                        Sheet.Image = My.Resources.check_icon
                    Else
                        Sheet.Image = My.Resources.ExcelIcon
                    End If
                    ' Every sheet button shares the one Button_Click handler. The button's Name
                    ' and Tag are the only things that tell the buttons apart.
                    AddHandler Sheet.Click, AddressOf Button_Click
                    Wb.Items.Add(Sheet)
                Next
            Next
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Builds the same workbook and sheet structure as Mnu_Workbooks_ItemsLoading, but it neither
    ''' clears old items nor catches errors, so any exception reaches the caller. It has no Handles
    ''' clause, so it runs only if attached with AddHandler.
    ''' </summary>
    Private Sub Mnu_BI_SelectSheet_ItemsLoading(sender As Object, e As RibbonControlEventArgs)
        Dim WbCount = Globals.ThisAddIn.Application.Workbooks.Count
        For WbLoop = 0 To WbCount - 1

            Dim ActiveBookName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim Wb As RibbonMenu = Globals.Factory.GetRibbonFactory().CreateRibbonMenu
            Wb.Label = Globals.ThisAddIn.Application.Workbooks(WbLoop + 1).Name
            Wb.Name = "WB" & WbLoop + 1

            If Wb.Label = ActiveBookName Then
                Wb.Image = My.Resources.ok_icon
            Else
                Wb.Image = My.Resources.Office_excel_xlsx_icon
            End If

            Dim SheetCount = Globals.ThisAddIn.Application.Workbooks(WbLoop + 1).Worksheets.Count
            For SheetLoop = 0 To SheetCount - 1
                Dim ActiveSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.name
                Dim Sheet As RibbonButton = Globals.Factory.GetRibbonFactory().CreateRibbonButton
                Sheet.Label = Globals.ThisAddIn.Application.Workbooks(WbLoop + 1).Worksheets(SheetLoop + 1).name
                Sheet.Name = "WB" & WbLoop + 1 & "Sheet" & SheetLoop + 1
                Sheet.Tag = Globals.ThisAddIn.Application.Workbooks(WbLoop + 1).Name

                If (Sheet.Tag = ActiveBookName) And (Sheet.Label = ActiveSheetName) Then
                    Sheet.Image = My.Resources.check_icon
                Else
                    Sheet.Image = My.Resources.ExcelIcon
                End If

                AddHandler Sheet.Click, AddressOf Button_Click

                Wb.Items.Add(Sheet)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Same construction as Mnu_BI_SelectSheet_ItemsLoading, with no Handles clause and no error
    ''' handling.
    ''' </summary>
    Private Sub Mnu_TS_SelectSheet_ItemsLoading(sender As Object, e As RibbonControlEventArgs)
        Dim WbCount = Globals.ThisAddIn.Application.Workbooks.Count
        For WbLoop = 0 To WbCount - 1

            Dim ActiveBookName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim Wb As RibbonMenu = Globals.Factory.GetRibbonFactory().CreateRibbonMenu
            Wb.Label = Globals.ThisAddIn.Application.Workbooks(WbLoop + 1).Name
            Wb.Name = "WB" & WbLoop + 1

            If Wb.Label = ActiveBookName Then
                Wb.Image = My.Resources.ok_icon
            Else
                Wb.Image = My.Resources.Office_excel_xlsx_icon
            End If

            Dim SheetCount = Globals.ThisAddIn.Application.Workbooks(WbLoop + 1).Worksheets.Count
            For SheetLoop = 0 To SheetCount - 1
                Dim ActiveSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.name
                Dim Sheet As RibbonButton = Globals.Factory.GetRibbonFactory().CreateRibbonButton
                Sheet.Label = Globals.ThisAddIn.Application.Workbooks(WbLoop + 1).Worksheets(SheetLoop + 1).name
                Sheet.Name = "WB" & WbLoop + 1 & "Sheet" & SheetLoop + 1
                Sheet.Tag = Globals.ThisAddIn.Application.Workbooks(WbLoop + 1).Name

                If (Sheet.Tag = ActiveBookName) And (Sheet.Label = ActiveSheetName) Then
                    Sheet.Image = My.Resources.check_icon
                Else
                    Sheet.Image = My.Resources.ExcelIcon
                End If

                AddHandler Sheet.Click, AddressOf Button_Click

                Wb.Items.Add(Sheet)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Any exception thrown by the storage and instance check is treated as a reason to stop, and
    ''' the user gets no message.
    ''' </summary>
    Private Sub Mnu_Consolidate_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Consolidate.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            ' The global field lists must be loaded, and column names stripped of special
            ' characters, before gCFAllFields and gCFNum are read below.
            LoadGlobalVariables()

            Call RemovingSpecialCharctersFromColumnName()

            If CloseForm = "True" Then
                Exit Sub
            End If
            ' If CheckVal is 1, only the progress bar is closed and no form is shown. Otherwise
            ' CheckVal is reset, and the form opens only when there is at least one field and at
            ' least one numeric field.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = Nothing
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Leaving here, or at either Exit Sub above it, skips the usage count, the
                    ' display restore and the Add_MixPanel call that follow.
                    Exit Sub
                Else
                    If gCFNum.Count = 0 Then
                        MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                Dim ObjFrm_Consolidate As New Frm_Consolidate
                ObjFrm_Consolidate.ShowDialog()
            End If


            ' This line is reached on the CheckVal = 1 path too, so the usage count goes up even
            ' when no form was shown.
            Call eCAAT_UpdateMostUsedFunctions("Consolidate")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Call ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Task.Run does not wait for the task. This Catch only sees errors raised while
            ' starting it, and any exception inside Add_MixPanel stays on the returned task, which
            ' nothing observes.
            Task.Run(Function() Add_MixPanel(Me.Mnu_Consolidate.Label, Me.Group_Investigate.Label, Me.Mnu_InvestigateRelate.Label))
        Catch ex As Exception

        End Try
    End Sub
    Private Sub IndexSheets_Click(sender As Object, e As RibbonControlEventArgs) Handles IndexSheets.Click

        ' The flag stays "False" while the command runs, and it is set back to "True" only if the
        ' command runs to completion. An early exit at the guard leaves it "False".
        Chk_MultipleInstanceStatus = "False"
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        Call eCAAT_IndexSheets()
        Call eCAAT_UpdateMostUsedFunctions(IndexSheets.Label)
        Chk_MultipleInstanceStatus = "True"
        Call ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Me.IndexSheets.Label, Me.Group_Utilities.Label, Me.Mnu_Sheets.Label))
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Menu_OpenSampleData_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_OpenSampleData.Click

        ' If the sample is already open, its first window is activated instead of opening it
        ' again.
        For Each wb As Workbook In Globals.ThisAddIn.Application.Workbooks
            ' The name test ignores case because of Option Compare Text.
            If wb.Name = "eCAAT_Test_Data1.xlsx" Then
                wb.Windows(1).Activate()
                Exit Sub
            End If
        Next

        ' Yes removes the cached copy so a fresh one is written from the resources below. No keeps
        ' the user's saved copy. Cancel leaves the method, but only after the folder check that
        ' follows.
        Try
            Dim result As DialogResult = MessageBox.Show("Do you want to open fresh test data or already used one. " + vbNewLine +
                                                         " Click ""Yes"" to load fresh test data." + vbNewLine +
                                                         " Click ""No"" to load saved test data.", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

            'delete test data file from [directory folder] if click on yes button otherwise use saved test data
            If Not Directory.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName) Then
                Try
                    Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName)
                    ' Both shared parent folders are opened to the account that runs this, not to
                    ' every user account.
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX", Environment.UserDomainName & "\" & Environment.UserName)
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT", Environment.UserDomainName & "\" & Environment.UserName)
                Catch ex As Exception
                End Try
            End If
            If result = DialogResult.Yes Then
                If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx") Then
                    File.Delete(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx")
                End If
            ElseIf result = DialogResult.No Then

            ElseIf result = DialogResult.Cancel Then
                Exit Sub
            End If

            ' A missing file is restored from the embedded resource. This covers both the first
            ' run and the file just deleted for a Yes answer.
            If Not File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx") Then
                Call SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx", My.Resources.eCAAT_Test_Data1)
            End If
            ' The check is repeated so that nothing is opened if the resource could not be
            ' written. Errors from deleting, writing or opening end up in the empty Catch below.
            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx") Then
                Globals.ThisAddIn.Application.Workbooks.Open(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx")
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the first sample-data handler, for the second sample workbook.
    ''' </summary>
    Private Sub Mnu_EC_TestData_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_EC_TestData.Click

        For Each wb As Workbook In Globals.ThisAddIn.Application.Workbooks
            If wb.Name = "eCAAT_Test_Data2.xlsx" Then
                ' This finds the window by its caption, whereas the other sample handler activates
                ' the workbook's first window.
                Globals.ThisAddIn.Application.Windows("eCAAT_Test_Data2.xlsx").Activate()
                Exit Sub
            End If
        Next

        Try
            Dim result As DialogResult = MessageBox.Show("Do you want to open fresh test data or already used one. " + vbNewLine +
                                                         " Click ""Yes"" to load fresh test data." + vbNewLine +
                                                         " Click ""No"" to load saved test data.", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

            'delete test data file from [directory folder] if click on yes button otherwise use saved test data
            If Not Directory.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName) Then
                Try
                    Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName)
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX", Environment.UserDomainName & "\" & Environment.UserName)
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT", Environment.UserDomainName & "\" & Environment.UserName)
                Catch ex As Exception
                End Try
            End If
            If result = DialogResult.Yes Then
                If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data2.xlsx") Then
                    File.Delete(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data2.xlsx")
                End If
            ElseIf result = DialogResult.No Then

            ElseIf result = DialogResult.Cancel Then
                Exit Sub
            End If

            If Not File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data2.xlsx") Then
                Call SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data2.xlsx", My.Resources.eCAAT_Test_Data2)
            End If
            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data2.xlsx") Then
                Globals.ThisAddIn.Application.Workbooks.Open(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data2.xlsx")
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Mnu_Help_Contents_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Help_Contents.Click
        ' Without a loaded help file, the update check routine is called instead of showing help.
        If gReHelpFile Is Nothing Then
            Call Migration_From_eCAAT_to_eCAAT_Family.Check_for_Updates_with_reference_with_Help()
        Else
            ' gReHelpVal is set before HelpFileLoad is called. It is 1 here and 2 in the search
            ' handler, and that is the only difference between the two paths.
            gReHelpVal = 1
            Dim FrmHelp As New FrmHelpForm
            FrmHelp.HelpFileLoad()
        End If

    End Sub

    Private Sub Mnu_Help_Search_Click(sender As Object, e As RibbonControlEventArgs)
        If gReHelpFile Is Nothing Then
            Call Migration_From_eCAAT_to_eCAAT_Family.Check_for_Updates_with_reference_with_Help()
        Else
            gReHelpVal = 2
            Dim FrmHelp As New FrmHelpForm
            FrmHelp.HelpFileLoad()
        End If
    End Sub


    ''' <summary>
    ''' Has no Handles clause. Process.Start with a web address hands it to the system's default
    ''' handler.
    ''' </summary>
    Private Sub Mnu_Help_Support_Click(sender As Object, e As RibbonControlEventArgs)
        System.Diagnostics.Process.Start("https://www.vendor.example/Customers/Support.aspx")
    End Sub

End Class
