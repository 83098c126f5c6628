' Lists the Excel workbooks in a chosen folder and makes that folder Excel's alternate startup
' path, so Excel opens those files when it starts. Load fills the grid from the current startup
' path, and Browse refills it from a new folder, with AutoOpenLocation and the text box tracking
' the folder shown. OK opens, saves and closes each listed file, optionally activating a sheet
' first, and only then commits AutoOpenLocation as the startup path; Clear sets that path to
' Nothing. Sheet activation depends on the shared AutoOpenWithSpecifiedSheet and
' Ary_AutoOpenSelectedSheet values. Option Compare Text makes the "=" string tests
' case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Public Class Frm_AutoOpenWorkbooks
    Dim WorkbookName As ArrayList = New ArrayList
    Dim WorkbookPath As ArrayList = New ArrayList
    Dim AutoOpen_Status As ArrayList = New ArrayList
    Dim SQLQry As String = Nothing

    Dim Cmd As OleDbCommand = New OleDbCommand()
    Dim dr As OleDbDataReader
    Dim con As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pfFolderPath & "\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=" & ";")
    ''' <summary>
    ''' Folder whose files are currently in the grid; Btn_OK_Click writes it to AltStartupPath, so
    ''' it must stay in step with the grid rows.
    ''' </summary>
    Dim AutoOpenLocation As String = Nothing


    Private Sub Frm_AutoOpenWorkbooks_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Auto Open"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Auto Open"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Auto Open"
        Else
            QuickTip = "Auto Open"
        End If

        Try
            ' Removes the first tab page each time the form loads.
            TabControl1.TabPages.RemoveAt(0)
            DGV_AutoOpen.Rows.Clear()

            ' Starts from Excel's current alternate startup path, so an existing setting is shown
            ' for review.
            AutoOpenLocation = Globals.ThisAddIn.Application.AltStartupPath
            If AutoOpenLocation IsNot Nothing Then
                ' A three-letter extension pattern in Directory.GetFiles also matches longer
                ' extensions, so .xlsx and .xlsm files are listed too; only file names are kept
                ' and the folder is joined back on below.
                Dim lstFiles = System.IO.Directory.GetFiles(AutoOpenLocation, "*.xls", IO.SearchOption.TopDirectoryOnly).Select(Function(nm) System.IO.Path.GetFileName(nm))
                For Each strFiles As String In lstFiles
                    ' Skips "~$" files, which Office creates as lock files while a workbook is
                    ' open.
                    If Not strFiles.StartsWith("~$") = True Then
                        DGV_AutoOpen.Rows.Add()
                        DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(0).Value = strFiles
                        DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(1).Value = AutoOpenLocation & "\" & strFiles
                        ' Column 2 is set to True for every listed file; no code in this form
                        ' reads it back.
                        DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(2).Value = True
                    End If
                Next
                ' Nothing converts to 0 for an Integer, so this tests for at least one row; an
                ' empty folder leaves the text box unchanged.
                If DGV_AutoOpen.Rows.Count <> Nothing Then
                    Txt_AutoOpenLocation.Text = AutoOpenLocation
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()

    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' The first edition flag that is set picks the help file, tested in the order BI, TS, Pro,
        ' then the default.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "AutoOpenWorkbook.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "AutoOpenWorkbook.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "AutoOpenWorkbook.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "AutoOpenWorkbook.html")

        End If
    End Sub

    Private Sub Btn_BrowseAutoOpenLocation_Click(sender As Object, e As EventArgs) Handles Btn_BrowseAutoOpenLocation.Click
        Dim lstAutoOpenFile As IEnumerable(Of String)
        Try
            ' The grid and AutoOpenLocation are reset first, so a cancelled dialog leaves an empty
            ' list and no folder to commit.
            DGV_AutoOpen.Rows.Clear()
            AutoOpenLocation = Nothing
            ' With no folder shown, the dialog opens directly; otherwise the user first chooses
            ' between keeping the shown folder and picking a new one.
            If Txt_AutoOpenLocation.Text = Nothing Then
                If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    AutoOpenLocation = FolderBrowserDialog1.SelectedPath
                Else
                    Exit Sub
                End If
            Else
                If MessageBox.Show("Do you want to open new folder location for Auto Open File?", "eCAAT",
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Information) = vbYes Then
                    If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        AutoOpenLocation = FolderBrowserDialog1.SelectedPath
                    Else
                        Exit Sub
                    End If
                    Txt_AutoOpenLocation.Text = AutoOpenLocation
                Else
                    AutoOpenLocation = Txt_AutoOpenLocation.Text
                End If
                ' By now the text box holds the folder in use in both branches, so this checks
                ' AutoOpenLocation; a typed path that does not exist stops here with
                ' AutoOpenLocation cleared.
                If System.IO.Directory.Exists(Txt_AutoOpenLocation.Text) = False Then
                    AutoOpenLocation = Nothing
                    MessageBox.Show("Specified Location is not available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            lstAutoOpenFile = System.IO.Directory.GetFiles(AutoOpenLocation, "*.xls", IO.SearchOption.TopDirectoryOnly).Select(Function(nm) System.IO.Path.GetFileName(nm))
            For Each strAutoOpenFile As String In lstAutoOpenFile
                If Not strAutoOpenFile.StartsWith("~$") = True Then
                    DGV_AutoOpen.Rows.Add()
                    DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(0).Value = strAutoOpenFile
                    DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(1).Value = AutoOpenLocation & "\" & strAutoOpenFile
                    DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(2).Value = True
                End If
            Next
            ' Zero rows means no workbook matched, for example a folder holding only lock files.
            If DGV_AutoOpen.Rows.Count = Nothing Then
                MessageBox.Show("No Excel file is available in the specified Location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Txt_AutoOpenLocation.Text = AutoOpenLocation
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click

        Dim openfilename As String = Nothing
        Dim openFileLocation As String = Nothing
        ' With no rows the else branch clears the startup path instead, so OK on an empty list
        ' also turns auto-open off.
        If DGV_AutoOpen.Rows.Count <> Nothing Then
            ' Screen updating and alerts are off during the batch, so the open and save steps run
            ' without prompts or redraws.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            GlobalVariable1.STartProgressBar()
            Try
                For i As Integer = 0 To DGV_AutoOpen.Rows.Count - 1
                    openfilename = DGV_AutoOpen.Rows(i).Cells(0).Value.ToString
                    openFileLocation = DGV_AutoOpen.Rows(i).Cells(1).Value.ToString
                    If (System.IO.File.Exists(openFileLocation)) Then
                        Globals.ThisAddIn.Application.Workbooks.Open(openFileLocation)
                        If AutoOpenWithSpecifiedSheet = "DefaultAsFirst" Then
                            ' Worksheets on the Application refers to the active workbook, which
                            ' is the file just opened.
                            Globals.ThisAddIn.Application.Worksheets(1).Activate()
                        ElseIf AutoOpenWithSpecifiedSheet = "SpecificSheet" Then
                            ' The sheet list is indexed by grid row, so entry i must name a sheet
                            ' in the workbook on row i.
                            Dim sheetName As String = Ary_AutoOpenSelectedSheet(i).ToString
                            Globals.ThisAddIn.Application.Sheets(sheetName).Activate()
                        End If
                        ' Saving after activation stores that sheet as the one shown when Excel
                        ' next opens the file at startup.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        ' Closes by file name, so the workbook is found even if another becomes
                        ' active.
                        Globals.ThisAddIn.Application.Workbooks(openfilename).Close()
                    End If
                Next
            Catch ex As Exception
                ' On any failure, Excel's display settings and the progress bar are restored
                ' before leaving, and AltStartupPath keeps its old value because the commit below
                ' is skipped.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            ' The folder is committed only after every listed file was processed without error.
            Globals.ThisAddIn.Application.AltStartupPath = AutoOpenLocation
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndProgressBar()
            MessageBox.Show("Auto open workbooks Initialized successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            Globals.ThisAddIn.Application.AltStartupPath = Nothing
            EndProgressBar()
            MessageBox.Show("No Excel file is available in the specified Location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    Private Sub Btn_ClearAutoOpenFiles_Click(sender As Object, e As EventArgs) Handles Btn_ClearAutoOpenFiles.Click
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Setting the path to Nothing stops Excel from opening any folder at startup; the
            ' files themselves are left untouched.
            Globals.ThisAddIn.Application.AltStartupPath = Nothing
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show("Successfully cleared Auto Open File Location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using f As New Frm_TipOftheDay
            f.ShowDialog()
        End Using
    End Sub

    Private Sub Chk_SpecificTab_Click(sender As Object, e As EventArgs) Handles Chk_SpecificTab.Click
        Try
            ' Sets the shared AutoOpen_SelectedPath to the trimmed folder before
            ' Frm_AutoOpen_SpecificSheet is shown, so it holds the folder currently in the text
            ' box.
            AutoOpen_SelectedPath = Trim(Txt_AutoOpenLocation.Text)
            ' Only ticking the box opens the sheet dialog; unticking it does nothing here.
            If Chk_SpecificTab.Checked = True Then
                Dim f As New Frm_AutoOpen_SpecificSheet
                f.ShowDialog()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
