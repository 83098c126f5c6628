' Builds an index sheet in Excel that lists the Excel workbooks in a folder the user picks.
' Okay_Click reads the folder's files into seven parallel ArrayLists, where one index is one file.
' It then creates or reuses an eCAAT workbook under ProgramData, inserts a sheet, and writes one
' hyperlinked row per file. The form's Load handler empties the lists so that each run starts from
' nothing.
Imports System.IO
Imports Microsoft.Office.Interop

Public Class FrmIndexWorkBook

    ''' <summary>
    ''' These fields are parallel lists: entry i in every list describes the same file, so they must
    ''' always be added to together and in the same order.
    ''' </summary>
    Public FWBName As New ArrayList
    Public FWBFullName As New ArrayList
    Public FWBSize As New ArrayList
    Public FLastAccessTime As New ArrayList
    Public FCreationTime As New ArrayList
    Public FLastWriteTime As New ArrayList
    Public FReadOption As New ArrayList

    Private Sub FrmIndexWorkBook_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any default selection under quickTip
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Index WorkBooks"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Index WorkBooks"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Index WorkBooks"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "Index WorkBooks"
        Else
            QuickTip = "Index WorkBooks"
        End If
        ' eCAAT Stylise
        Stylize(Me)

        ' The lists are public fields that live with the form instance, so they are cleared here
        ' to drop entries from any earlier run.
        FWBName.Clear()
        FWBFullName.Clear()
        FWBSize.Clear()
        FLastAccessTime.Clear()
        FLastWriteTime.Clear()
        FCreationTime.Clear()
        FReadOption.Clear()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim dr As DialogResult
        TextBrowseFile.Text = "C:\"
        dr = FolderBrowserDialog1.ShowDialog()
        ' The box takes SelectedPath whatever the dialog returns, so a cancelled dialog leaves
        ' whatever path the dialog already held, which may be empty.
        TextBrowseFile.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    Private Sub Okay_Click(sender As Object, e As EventArgs) Handles Okay.Click
        Try
            If TextBrowseFile.Text = Nothing Or Len(TextBrowseFile.Text) = 0 Then
                MessageBox.Show("Browse to the location and then perform the function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Setting DialogResult to None keeps the dialog open so the user can browse first.
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            Dim FWBSize_Kb As String = ""
            Dim dif As New DirectoryInfo(TextBrowseFile.Text)
            ' A search pattern with a three-letter extension such as "*.xls" also matches longer
            ' extensions that begin with it, so this list can already include .xlsx files.
            Dim FIX1() As FileInfo = dif.GetFiles("*.xls")
            Dim FIX As FileInfo() = dif.GetFiles("*.xlsx")

            ' The dialog is disposed before the Excel work starts, and DoEvents lets its removal
            ' be processed; the list fields stay usable because the form object itself is still
            ' referenced.
            Me.Dispose()

            Application.DoEvents()

            ' The .xlsx list is used only when the .xls search finds nothing.
            If FIX1.Count <> 0 Then
                For Each fi As FileInfo In FIX1

                    ' The size is in kilobytes as a Double turned into text, for example 1536
                    ' bytes gives "1.5", which is shown later as "1.5  KB".
                    FWBSize_Kb = (fi.Length / 1024).ToString
                    FWBName.Add(fi.Name)
                    FWBFullName.Add(fi.FullName)
                    FWBSize.Add(FWBSize_Kb)
                    FLastAccessTime.Add(fi.LastAccessTime)
                    FCreationTime.Add(fi.CreationTime)
                    FLastWriteTime.Add(fi.LastWriteTime)
                    FReadOption.Add(fi.IsReadOnly)
                Next
            Else
                For Each fi As FileInfo In FIX

                    FWBSize_Kb = (fi.Length / 1024).ToString
                    FWBName.Add(fi.Name)
                    FWBFullName.Add(fi.FullName)
                    FWBSize.Add(FWBSize_Kb)
                    FLastAccessTime.Add(fi.LastAccessTime)
                    FCreationTime.Add(fi.CreationTime)
                    FLastWriteTime.Add(fi.LastWriteTime)
                    FReadOption.Add(fi.IsReadOnly)
                Next
            End If

            ' Leaving here happens before ScreenUpdating is switched off, so Excel needs no
            ' restoring.
            If FWBName.Count = 0 Then
                MessageBox.Show("No Workbooks found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            '---Code Begins here
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Dim path8 As String = ("C:\ProgramData\PRISAREX\eCAAT")
            ' If eCAAT.xls is missing, a new workbook is saved under that name. If it exists,
            ' Refresh deletes and recreates it. Otherwise a new file is named from the current
            ' day, month, year, hour, minute and millisecond joined by underscores, with no zero
            ' padding and no seconds.
            If Not File.Exists(path8 & "\eCAAT.xls") Then
                Globals.ThisAddIn.Application.Workbooks.Add()
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs("C:\ProgramData\PRISAREX\eCAAT\eCAAT.xls")
            Else
                If RadioRefresh.Checked = True Then
                    File.Delete((path8 & "\eCAAT.xls"))
                    Globals.ThisAddIn.Application.Workbooks.Add()
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(path8 & "\eCAAT.xls")
                Else
                    Globals.ThisAddIn.Application.Workbooks.Add()
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs("C:\ProgramData\PRISAREX\eCAAT\" & "eCAAT_" & Now.Day & "_" & Now.Month & "_" & Now.Year & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Millisecond & ".xls")
                End If
            End If

            Dim sheet1 = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' Worksheets.Add with a sheet argument inserts the new sheet before that sheet and
            ' makes it active, so the ActiveSheet calls below work on the new sheet.
            Dim ws = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Globals.ThisAddIn.Application.Sheets(sheet1))

            With Globals.ThisAddIn.Application.ActiveSheet

                .Columns(1).ClearContents()

                .Cells(1, 1) = "WorkBook"
                .Cells(1, 2) = "Path"
                .cells(1, 3) = "Type"
                .cells(1, 4) = "FileSize"
                .cells(1, 5) = "DateCreated"
                .cells(1, 6) = "LastAccessTime"
                .cells(1, 7) = "LastWriteTime"
                .cells(1, 8) = "ReadOnlyFile"

                ' Only the eight header cells in row 1 get bold text, the font colour and the fill
                ' colour index.
                For y = 1 To 8
                    .cells(1, y).font.bold = True
                    .Cells(1, y).font.Color = RGB(40, 30, 40)
                    .cells(1, y).Interior.ColorIndex = 34
                Next y

            End With


            ' Data starts at row E1 + 2 because row 1 holds the headers, so list entry 0 goes to
            ' row 2.
            For E1 = 0 To FWBFullName.Count - 1
                Globals.ThisAddIn.Application.Cells(E1 + 2, 1).value = FWBName(E1)
                Globals.ThisAddIn.Application.Cells(E1 + 2, 1).columnwidth = 40
                ' The plain name written just above is replaced by a HYPERLINK formula that opens
                ' the full path and shows the file name as its text.
                Globals.ThisAddIn.Application.Cells(E1 + 2, 1).Formula = "=HYPERLINK(""" & FWBFullName(E1) & """,""" & FWBName(E1) & """)"

                Globals.ThisAddIn.Application.Cells(E1 + 2, 2).value = FWBFullName(E1)
                Globals.ThisAddIn.Application.Cells(E1 + 2, 2).columnwidth = 100

                Globals.ThisAddIn.Application.Cells(E1 + 2, 3).value = "WorkBook"
                Globals.ThisAddIn.Application.Cells(E1 + 2, 3).columnwidth = 10

                Globals.ThisAddIn.Application.Cells(E1 + 2, 4).value = FWBSize(E1) & "  KB"
                Globals.ThisAddIn.Application.Cells(E1 + 2, 4).columnwidth = 8

                Globals.ThisAddIn.Application.Cells(E1 + 2, 5).value = FCreationTime(E1)
                Globals.ThisAddIn.Application.Cells(E1 + 2, 5).columnwidth = 15

                Globals.ThisAddIn.Application.Cells(E1 + 2, 6).value = FLastAccessTime(E1)
                Globals.ThisAddIn.Application.Cells(E1 + 2, 6).columnwidth = 20

                Globals.ThisAddIn.Application.Cells(E1 + 2, 7).value = FLastWriteTime(E1)
                Globals.ThisAddIn.Application.Cells(E1 + 2, 7).columnwidth = 20

                Globals.ThisAddIn.Application.Cells(E1 + 2, 8).value = FReadOption(E1)
                Globals.ThisAddIn.Application.Cells(E1 + 2, 8).columnwidth = 15
            Next

            GlobalVariable1.GFName = "Index"
            Dim GFName As String = GlobalVariable1.GFName
            Dim sheetName12 As String
            ' The sheet name is looked up from "Index". If the rename throws, the looked-up name
            ' is passed through ListOfSheetNames again and the rename is tried once more; a second
            ' failure goes to the outer Catch.
            sheetName12 = GlobalVariable1.ListOfSheetNames(GFName)
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetName12
            Catch ex As Exception
                sheetName12 = GlobalVariable1.ListOfSheetNames(sheetName12)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetName12
            End Try

            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            '--code ends here
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            ' Alerts are turned off around this second save so that Excel shows no prompts, then
            ' screen updating is restored.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        Catch ex As Exception
            ' On any failure, screen updating is restored first, so Excel does not stay frozen
            ' behind the error message.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Close()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End Try
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub Help_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ' The two If blocks are exclusive, so exactly one help call runs. sCAAT opens the
        ' IndexDatabases topic; otherwise the help file is chosen by the first selected edition
        ' flag, falling back to gReHelpFile.
        If (Svr_sCAAT_Active = True) Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "IndexDatabases.html")
        End If
        If (Svr_sCAAT_Active = False) Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "IndexWorkbooks.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "IndexWorkbooks.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "IndexWorkbooks.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "IndexWorkbooks.html")
            End If
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using FTip As New Frm_TipOftheDay

            FTip.ShowDialog()
        End Using
    End Sub
End Class
