' Lets the user pick a folder in an Excel add-in, gathers name, path, size and timestamps for the
' files under it, and writes them as a hyperlinked list to a new sheet in a freshly saved
' workbook. Seven parallel ArrayLists hold the gathered values, one entry per file, and Load
' clears them before each use. Okay_Click fills them in two passes (every file inside each
' immediate subfolder, then the root's own files) and then writes the entry at index i of every
' list to row i + 2.
Option Compare Text

Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports System.Threading.Thread
Imports System.Security.Permissions
Imports System.Data.OleDb
Imports WINCER_PF
Imports System.Runtime.InteropServices

Public Class FrmImportFolderAndFileListings

    ''' <summary>
    ''' Parallel lists: index i in each list describes the same file, so all seven must always be
    ''' appended together and in the same order.
    ''' </summary>
    Public FWBName As New ArrayList()
    Public FWBFullName As New ArrayList()
    Public FWBSize As New ArrayList()
    Public FLastAccessTime As New ArrayList()
    Public FCreationTime As New ArrayList()
    Public FLastWriteTime As New ArrayList()
    Public FReadOption As New ArrayList()

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' If the dialog is cancelled, SelectedPath keeps its earlier value, which starts empty.
        ' The textbox then ends up blank and Okay_Click rejects it.
        TextBrowseFile.Text = "C:\\"
        FolderBrowserDialog1.ShowDialog()
        TextBrowseFile.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    Private Sub Okay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Okay.Click
        ' Screen updating stays off for the whole run. It is restored at the end of the method, on
        ' the two early-exit paths, and after the outer Catch, which falls through to the final
        ' cleanup.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            If TextBrowseFile.Text = vbNullString Or Len(TextBrowseFile.Text + "\") = 0 Then
                MessageBox.Show("Browse to the location and then perform this function", "eCAAT", MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                ' Resetting DialogResult keeps the form open so the user can browse again.
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If

            Dim SmyFName As String
            SmyFName = ""
            Dim myFileNames As String
            Dim myFName As String
            myFileNames = TextBrowseFile.Text
            Dim subFolders As String(), realFiles As IO.FileInfo()

            Dim folderInfo As New IO.DirectoryInfo(myFileNames)
            WINCER_PF.processThread.Show("Extracting file lists from selected/specified folder...Please Wait")
            ' First pass: for each immediate subfolder, collect files from all nested levels. If
            ' enumeration throws, for example on access denied, that subfolder's files are skipped
            ' and the progress bar is ended.
            Try
                subFolders = System.IO.Directory.GetDirectories(myFileNames)
                For Each item As String In subFolders
                    Try

                        Dim folderInfo1 As New IO.DirectoryInfo(item)
                        folderInfo1.GetDirectories()

                        realFiles = folderInfo1.GetFiles("*.*", IO.SearchOption.AllDirectories)
                        Application.DoEvents()

                        For Each item1 As IO.FileInfo In realFiles
                            ' Size in whole KB, rounded with Math.Round's default banker's
                            ' rounding. For example, 1536 bytes is 1.5, which gives 2; 2560 bytes
                            ' is 2.5, which also gives 2; anything under 512 bytes shows 0.
                            SmyFName = Math.Round((item1.Length) / 1024).ToString
                            FWBName.Add(item1.Name)
                            FWBFullName.Add(item1.FullName)
                            FWBSize.Add(SmyFName)
                            FLastAccessTime.Add(item1.LastAccessTime)
                            FCreationTime.Add(item1.CreationTime)
                            FLastWriteTime.Add(item1.LastWriteTime)
                            FReadOption.Add(item1.IsReadOnly)
                        Next
                    Catch ex As Exception
                        GlobalVariable1.EndProgressBar()
                    End Try

                Next item
            Catch ex As Exception
            End Try

            ' Second pass: only the root folder's own files, without recursion. Together with the
            ' first pass, each file under the root is listed once.
            Try
                Dim dr As New System.IO.DirectoryInfo(myFileNames)
                Dim di As IO.FileInfo() = dr.GetFiles()
                Dim d As IO.FileInfo

                For Each d In di

                    Try
                        SmyFName = Math.Round((d.Length) / 1024).ToString

                        FWBName.Add(d.Name)
                        FWBFullName.Add(d.FullName)
                        FWBSize.Add(SmyFName)
                        FLastAccessTime.Add(d.LastAccessTime)
                        FCreationTime.Add(d.CreationTime)
                        FLastWriteTime.Add(d.LastWriteTime)
                        FReadOption.Add(d.IsReadOnly)
                    Catch ex As Exception
                    End Try
                Next d

            Catch ex As Exception
            End Try

            ' Both passes found nothing, whether because the folder is empty or because every
            ' enumeration failed.
            If FWBName.Count = 0 Then
                GlobalVariable1.EndProgressBar()
                MessageBox.Show("No Files was available in the specified folder", "eCAAT", MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If

            Dim basePath As String = "C:\ProgramData\PRISAREX\eCAAT"
            ' The first run saves as eCAAT.xlsx. Later runs add a
            ' day_month_year_hour_minute_millisecond suffix so an existing workbook is not
            ' overwritten.
            If Not (File.Exists(basePath + "\eCAAT.xlsx")) Then
                Globals.ThisAddIn.Application.Workbooks.Add()
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs("C:\ProgramData\PRISAREX\eCAAT\eCAAT.xlsx")
            Else
                Globals.ThisAddIn.Application.Workbooks.Add()
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs("C:\ProgramData\PRISAREX\eCAAT\eCAAT_" & Now.Day & "_" & Now.Month & "_" & Now.Year & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Millisecond & ".xlsx")
            End If

            Dim SForename As Object
            SForename = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim Newsheet As Object
            ' Inserts a sheet before the current active sheet and makes it active. All later
            ' ActiveSheet and Application.Cells writes go to this new sheet.
            Newsheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Globals.ThisAddIn.Application.Sheets(SForename))

            With Globals.ThisAddIn.Application.ActiveSheet

                .Columns(1).ClearContents()

                .Cells(1, 1) = "File"
                .Cells(1, 2) = "Path"
                .cells(1, 3) = "Type"
                .cells(1, 4) = "FileSize"
                .cells(1, 5) = "DateCreated"
                .cells(1, 6) = "LastAccessTime"
                .cells(1, 7) = "LastWriteTime"
                .cells(1, 8) = "ReadOnlyFile"

                ' Styles the eight header cells in row 1.
                For i = 1 To 8
                    .cells(1, i).font.bold = True
                    .Cells(1, i).font.Color = RGB(40, 30, 40)
                    .cells(1, i).Interior.ColorIndex = 34
                Next i

            End With

            ' Row 1 holds the headers, so list index 0 goes to row 2. FWBFullName.Count bounds the
            ' loop, which is valid only because all the lists have equal length.
            For i As Integer = 0 To FWBFullName.Count - 1
                Globals.ThisAddIn.Application.Cells(i + 2, 1).value = FWBName.Item(i)
                Globals.ThisAddIn.Application.Cells(i + 2, 1).columnwidth = 40
                ' Replaces the plain name written two lines up with a HYPERLINK formula. The
                ' formula shows the file name and links to the full path.
                Globals.ThisAddIn.Application.Cells(i + 2, 1).Formula = "=HYPERLINK(""" & FWBFullName.Item(i) & """,""" & FWBName.Item(i) & """)"
                Globals.ThisAddIn.Application.Cells(i + 2, 2).value = FWBFullName.Item(i)
                Globals.ThisAddIn.Application.Cells(i + 2, 2).columnwidth = 100
                Globals.ThisAddIn.Application.Cells(i + 2, 3).value = ""
                Globals.ThisAddIn.Application.Cells(i + 2, 3).columnwidth = 10
                ' Appending " KB" stores the size as text rather than as a number.
                Globals.ThisAddIn.Application.Cells(i + 2, 4).value = FWBSize.Item(i) & "  KB"
                Globals.ThisAddIn.Application.Cells(i + 2, 4).columnwidth = 8
                Globals.ThisAddIn.Application.Cells(i + 2, 5).value = FCreationTime.Item(i)
                Globals.ThisAddIn.Application.Cells(i + 2, 5).columnwidth = 15
                Globals.ThisAddIn.Application.Cells(i + 2, 6).value = FLastAccessTime.Item(i)
                Globals.ThisAddIn.Application.Cells(i + 2, 6).columnwidth = 20
                Globals.ThisAddIn.Application.Cells(i + 2, 7).value = FLastWriteTime.Item(i)
                Globals.ThisAddIn.Application.Cells(i + 2, 7).columnwidth = 20
                Globals.ThisAddIn.Application.Cells(i + 2, 8).value = FReadOption.Item(i)
                Globals.ThisAddIn.Application.Cells(i + 2, 8).columnwidth = 15
            Next

            GFName = "Index"
            Dim MySheetss, ActivesheetsL As String

            MySheetss = GFName
            ActivesheetsL = ListOfSheetNames(MySheetss)

            ' If the name returned by ListOfSheetNames cannot be applied, that name is passed back
            ' through ListOfSheetNames once and the rename is retried. A second failure reaches
            ' the outer Catch.
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = ActivesheetsL
            Catch ex As Exception
                ActivesheetsL = ListOfSheetNames(ActivesheetsL)
                Globals.ThisAddIn.Application.ActiveSheet.Name = ActivesheetsL
            End Try

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            ' Alerts are suppressed only around Save so that Excel prompts do not interrupt it.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
            ' On any unhandled failure, the form closes and the shared error message is shown.
            ' Execution then continues into the cleanup below.
            GlobalVariable1.EndProgressBar()
            Me.Close()
            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End Try
        ' Cleanup runs after both the success path and the outer Catch, but not after the two
        ' early Exit Sub paths.
        Me.Close()
        GlobalVariable1.EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
        GC.Collect()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' The help file comes from the first edition flag that is true, checked in the order BI,
        ' TS, Pro. Each edition uses its own topic name, and the last file is the fallback.
        If GlobalVariable1.eCAAT_BI_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ImportFileListing.html")
        ElseIf eCAAT_TS_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ImportFileListing.html")
        ElseIf eCAAT_Pro_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "import_File_Listing.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ImportFileList.html")
        End If
    End Sub

    Private Sub FrmImportFolderAndFileListings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState Then
            ' Every branch assigns the same QuickTip text.
            QuickTip = "Import Filelist"
        ElseIf GlobalVariable1.eCAAT_BI_SelectState Then
            QuickTip = "Import Filelist"
        ElseIf GlobalVariable1.eCAAT_TS_SelectState Then
            QuickTip = "Import Filelist"
        Else
            QuickTip = "Import Filelist"
        End If
        GlobalVariable1.Stylize(Me)

        ' Clearing here keeps entries from an earlier run on the same form instance from being
        ' written again.
        FWBName.Clear()
        FWBFullName.Clear()
        FWBSize.Clear()
        FLastAccessTime.Clear()
        FLastWriteTime.Clear()
        FCreationTime.Clear()
        FReadOption.Clear()

    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed when it closes.
        Using TipSTart As New Frm_TipOftheDay
            TipSTart.ShowDialog()
        End Using
    End Sub

End Class
