' Lets the user pick a folder and writes the tree of subfolders beneath it onto a new worksheet,
' one column per depth, down to 24 levels below the chosen folder. Okay_Click runs the whole
' import. It turns off Excel alerts and screen updating, then walks the tree with 24 nested loops
' that share the row1 and col1 write cursors. It then inserts and styles a header row, calls
' Empty_Columns and Empty_Rows to strip unused header columns and blank rows, saves the active
' workbook and closes the form. Every sheet operation goes through Application.ActiveSheet, Range
' or Selection, so the new sheet must stay active from its creation until the cleanup. Option
' Compare Text makes = and <> string comparisons in this file case-insensitive.
Option Compare Text

Public Class Frm_ImportFolderLevels

    Private Sub Frm_ImportFolderLevels_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' QuickTip ends up with the same text whichever way eCAAT_TS_SelectState is set.
        If eCAAT_TS_SelectState = True Then
            QuickTip = "Import Folder Levels"
        Else
            QuickTip = "Import Folder Levels"
        End If
    End Sub
    Private Sub Btn_Browse_Click(sender As Object, e As EventArgs) Handles Btn_Browse.Click
        ' The dialog's return value is not looked at, and SelectedPath is copied whatever it is.
        ' After Cancel, SelectedPath still holds the earlier choice, or the dialog's initial value
        ' if no choice was made.
        FolderBrowserDialog1.ShowDialog()
        TextBrowseFile.Text = FolderBrowserDialog1.SelectedPath

    End Sub

    Private Sub Okay_Click(sender As Object, e As EventArgs) Handles Okay.Click
        ' Both settings stay off for the whole import. They are set back to True at the early exit
        ' just below and again at the end of the handler, after the save and close.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' Only a box that is empty right now is refused. Text made only of spaces passes this test
        ' and becomes empty after the Trim further down. By then the new sheet has been added, the
        ' DirectoryInfo constructor throws on the empty path, and the outer Catch shows that
        ' message.
        If TextBrowseFile.Text = "" Then
            MessageBox.Show("Please browse folder to import", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End If

        ' Started only after the empty-path check, so the early exit has no progress bar to end.
        ' EndProgressBar near the end of the handler is its counterpart.
        GlobalVariable1.STartProgressBar()

        ' Any exception in this block, such as GetDirectories being refused access to one folder,
        ' ends the listing at that point and shows its message. The cleanup, save and close below still
        ' run on whatever was written so far.
        Try
            ' The active sheet's name is captured so the new sheet can be placed right after it.
            ' Worksheets.Add with only the After argument makes the new sheet the active one, and
            ' from here on every ActiveSheet, Range and Selection call in this handler lands on
            ' it.
            Dim x As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim xSheet As Object
            xSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.Sheets(x))

            Try
                ' Sheet names must be unique within a workbook, so Excel refuses this name when a
                ' sheet already carries it, as after an earlier import into the same workbook.
                Globals.ThisAddIn.Application.ActiveSheet.Name = "ImportFolderLevels"
            Catch ex As Exception

                Try
                    ' Now.Second is 0 to 59, so the fallback name is ImportFolderLevels followed
                    ' by one or two digits, for example ImportFolderLevels7 or
                    ' ImportFolderLevels42.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "ImportFolderLevels" & Now.Second
                Catch ex2 As Exception
                    ' That name is taken as well, so the sheet keeps the name Excel gave it.
                End Try
            End Try
            Dim listOfFolders As New ArrayList()


            Dim rootDirectory As String
            ' Trimmed once here, so leading or trailing spaces never reach the built paths or cell
            ' A1. A1 holds this root path only until the header row is inserted further down,
            ' which moves it to A2.
            rootDirectory = Trim(TextBrowseFile.Text)
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Value = rootDirectory

            ' Create the DirectoryInfo object for the root directory
            Dim diLevel1 As New System.IO.DirectoryInfo(rootDirectory)

            ' Get an array of directories under the root
            Dim directories() As System.IO.DirectoryInfo
            ' GetDirectories returns only the immediate subfolders, never files. Each nested loop
            ' below repeats the call one level deeper on a freshly built path.
            directories = diLevel1.GetDirectories

            ' row1 and col1 are the single write cursor shared by all 24 nested loops. Each folder
            ' from level 2 down adds 1 to col1 before writing and takes it back after its own
            ' subfolders. The column therefore equals depth plus 1: level-1 folders in column B
            ' (2), level-24 folders in column Y (25).
            Dim row1, col1 As Integer
            row1 = 1
            col1 = 2
            ' Every folder at every level moves row1 down by one once its subfolders are done. A
            ' folder is written on the row where its first subfolder also starts, so each row
            ' carries a path from left to right. Later siblings' rows are blank to their left, and
            ' each folder that has listed subfolders leaves one empty row behind.
            For Each dirLevel1 As System.IO.DirectoryInfo In directories
                ' Level-1 folders always start in column B. The paired increments and decrements
                ' of the deeper loops bring col1 back to 2 before each pass anyway.
                col1 = 2

                ' Because the root path sits in A1, the first level-1 folder shares row 1 with it,
                ' one column to the right.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel1.ToString
                Dim level1 As String = dirLevel1.ToString
                ' The next path to list is rebuilt from the trimmed root and the ToString text of
                ' each folder written so far, joined by backslashes. For example, root C:\Data and
                ' a level-1 folder whose text is Sales give C:\Data\Sales. Every deeper level
                ' appends one more name the same way.
                Dim diLevel2 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1)
                Dim directorieslevel2() As System.IO.DirectoryInfo
                directorieslevel2 = diLevel2.GetDirectories

                ' Example: under C:\Data, Sales holds North and South with nothing below them.
                ' Sales goes to B1 and North to C1. North's exit moves to row 2, where South goes
                ' to C2. South's exit moves to row 3, and Sales' own step after this loop leaves
                ' row 3 empty. The next level-1 folder starts on row 4.
                For Each dirLevel2 As System.IO.DirectoryInfo In directorieslevel2
                    col1 = col1 + 1

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel2.ToString
                    Dim level2 As String = dirLevel2.ToString
                    ' A root that ends in a backslash, as a drive root does, gets a second
                    ' backslash after it here. For example, C:\ with Sales and North gives
                    ' C:\\Sales\North.
                    Dim diLevel3 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2)
                    Dim directorieslevel3() As System.IO.DirectoryInfo
                    directorieslevel3 = diLevel3.GetDirectories


                    ' Levels 3 to 23 repeat the same steps: advance the column, write the name,
                    ' rebuild the full path from the root and list that folder's subfolders.
                    For Each dirLevel3 As System.IO.DirectoryInfo In directorieslevel3
                        col1 = col1 + 1

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel3.ToString
                        Dim level3 As String = dirLevel3.ToString
                        Dim DILevel4 As System.IO.DirectoryInfo
                        DILevel4 = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3)
                        Dim directoriesLevel4() As System.IO.DirectoryInfo = DILevel4.GetDirectories
                        For Each dirLevel4 As System.IO.DirectoryInfo In directoriesLevel4
                            col1 = col1 + 1

                            Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel4.ToString
                            Dim level4 As String = dirLevel4.ToString
                            Dim diLevel5 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4)
                            Dim directorieslevel5() As System.IO.DirectoryInfo
                            directorieslevel5 = diLevel5.GetDirectories
                            For Each dirLevel5 As System.IO.DirectoryInfo In directorieslevel5
                                col1 = col1 + 1

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel5.ToString
                                Dim level5 As String = dirLevel5.ToString
                                Dim diLevel6 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5)
                                Dim directorieslevel6() As System.IO.DirectoryInfo
                                directorieslevel6 = diLevel6.GetDirectories
                                For Each dirLevel6 As System.IO.DirectoryInfo In directorieslevel6
                                    col1 = col1 + 1

                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel6.ToString
                                    Dim level6 As String = dirLevel6.ToString
                                    Dim diLevel7 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6)
                                    Dim directorieslevel7() As System.IO.DirectoryInfo
                                    directorieslevel7 = diLevel7.GetDirectories
                                    For Each dirLevel7 As System.IO.DirectoryInfo In directorieslevel7
                                        col1 = col1 + 1

                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel7.ToString
                                        Dim level7 As String = dirLevel7.ToString
                                        Dim diLevel8 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7)
                                        Dim directorieslevel8() As System.IO.DirectoryInfo
                                        directorieslevel8 = diLevel8.GetDirectories
                                        For Each dirLevel8 As System.IO.DirectoryInfo In directorieslevel8
                                            col1 = col1 + 1

                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel8.ToString
                                            Dim level8 As String = dirLevel8.ToString
                                            Dim diLevel9 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8)
                                            Dim directorieslevel9() As System.IO.DirectoryInfo
                                            directorieslevel9 = diLevel9.GetDirectories
                                            For Each dirLevel9 As System.IO.DirectoryInfo In directorieslevel9
                                                col1 = col1 + 1

                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel9.ToString
                                                Dim level9 As String = dirLevel9.ToString
                                                Dim diLevel10 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9)
                                                Dim directorieslevel10() As System.IO.DirectoryInfo
                                                directorieslevel10 = diLevel10.GetDirectories
                                                For Each dirLevel10 As System.IO.DirectoryInfo In directorieslevel10
                                                    col1 = col1 + 1

                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel10.ToString
                                                    Dim level10 As String = dirLevel10.ToString
                                                    Dim diLevel11 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10)
                                                    Dim directorieslevel11() As System.IO.DirectoryInfo
                                                    directorieslevel11 = diLevel11.GetDirectories
                                                    For Each dirLevel11 As System.IO.DirectoryInfo In directorieslevel11
                                                        col1 = col1 + 1

                                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel11.ToString
                                                        Dim level11 As String = dirLevel11.ToString
                                                        Dim diLevel12 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10 & "\" & level11)
                                                        Dim directorieslevel12() As System.IO.DirectoryInfo
                                                        directorieslevel12 = diLevel12.GetDirectories
                                                        For Each dirLevel12 As System.IO.DirectoryInfo In directorieslevel12
                                                            col1 = col1 + 1

                                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel12.ToString
                                                            Dim level12 As String = dirLevel12.ToString
                                                            Dim diLevel13 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10 & "\" & level11 & "\" & level12)
                                                            Dim directorieslevel13() As System.IO.DirectoryInfo
                                                            directorieslevel13 = diLevel13.GetDirectories
                                                            ' At this depth col1 reaches 14, column N, and the
                                                            ' path handed to DirectoryInfo joins the root with
                                                            ' 13 names.
                                                            For Each dirLevel13 As System.IO.DirectoryInfo In directorieslevel13
                                                                col1 = col1 + 1

                                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel13.ToString
                                                                Dim level13 As String = dirLevel13.ToString
                                                                Dim diLevel14 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10 & "\" & level11 & "\" & level12 & "\" & level13)
                                                                Dim directorieslevel14() As System.IO.DirectoryInfo
                                                                directorieslevel14 = diLevel14.GetDirectories
                                                                For Each dirLevel14 As System.IO.DirectoryInfo In directorieslevel14
                                                                    col1 = col1 + 1

                                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel14.ToString
                                                                    Dim level14 As String = dirLevel14.ToString
                                                                    Dim diLevel15 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10 & "\" & level11 & "\" & level12 & "\" & level13 & "\" & level14)
                                                                    Dim directorieslevel15() As System.IO.DirectoryInfo
                                                                    directorieslevel15 = diLevel15.GetDirectories
                                                                    For Each dirLevel15 As System.IO.DirectoryInfo In directorieslevel15
                                                                        col1 = col1 + 1

                                                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel15.ToString
                                                                        Dim level15 As String = dirLevel15.ToString
                                                                        Dim diLevel16 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10 & "\" & level11 & "\" & level12 & "\" & level13 & "\" & level14 & "\" & level15)
                                                                        Dim directorieslevel16() As System.IO.DirectoryInfo
                                                                        directorieslevel16 = diLevel16.GetDirectories
                                                                        For Each dirLevel16 As System.IO.DirectoryInfo In directorieslevel16
                                                                            col1 = col1 + 1

                                                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel16.ToString
                                                                            Dim level16 As String = dirLevel16.ToString
                                                                            Dim diLevel17 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10 & "\" & level11 & "\" & level12 & "\" & level13 & "\" & level14 & "\" & level15 & "\" & level16)
                                                                            Dim directorieslevel17() As System.IO.DirectoryInfo
                                                                            directorieslevel17 = diLevel17.GetDirectories
                                                                            For Each dirLevel17 As System.IO.DirectoryInfo In directorieslevel17
                                                                                col1 = col1 + 1

                                                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel17.ToString
                                                                                Dim level17 As String = dirLevel17.ToString
                                                                                Dim diLevel18 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10 & "\" & level11 & "\" & level12 & "\" & level13 & "\" & level14 & "\" & level15 & "\" & level16 & "\" & level17)
                                                                                Dim directorieslevel18() As System.IO.DirectoryInfo
                                                                                directorieslevel18 = diLevel18.GetDirectories
                                                                                For Each dirLevel18 As System.IO.DirectoryInfo In directorieslevel18
                                                                                    col1 = col1 + 1

                                                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel18.ToString
                                                                                    Dim level18 As String = dirLevel18.ToString
                                                                                    Dim diLevel19 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10 & "\" & level11 & "\" & level12 & "\" & level13 & "\" & level14 & "\" & level15 & "\" & level16 & "\" & level17 & "\" & level18)
                                                                                    Dim directorieslevel19() As System.IO.DirectoryInfo
                                                                                    directorieslevel19 = diLevel19.GetDirectories
                                                                                    For Each dirLevel19 As System.IO.DirectoryInfo In directorieslevel19
                                                                                        col1 = col1 + 1

                                                                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel19.ToString
                                                                                        Dim level19 As String = dirLevel19.ToString
                                                                                        Dim diLevel20 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10 & "\" & level11 & "\" & level12 & "\" & level13 & "\" & level14 & "\" & level15 & "\" & level16 & "\" & level17 & "\" & level18 & "\" & level19)
                                                                                        Dim directorieslevel20() As System.IO.DirectoryInfo
                                                                                        directorieslevel20 = diLevel20.GetDirectories
                                                                                        ' Level-20 folders are written in column U (21), one
                                                                                        ' column right of their level-19 parent in T.
                                                                                        For Each dirLevel20 As System.IO.DirectoryInfo In directorieslevel20
                                                                                            col1 = col1 + 1

                                                                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel20.ToString
                                                                                            Dim level20 As String = dirLevel20.ToString
                                                                                            Dim diLevel21 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10 & "\" & level11 & "\" & level12 & "\" & level13 & "\" & level14 & "\" & level15 & "\" & level16 & "\" & level17 & "\" & level18 & "\" & level19 & "\" & level20)
                                                                                            Dim directorieslevel21() As System.IO.DirectoryInfo
                                                                                            directorieslevel21 = diLevel21.GetDirectories
                                                                                            For Each dirLevel21 As System.IO.DirectoryInfo In directorieslevel21
                                                                                                col1 = col1 + 1

                                                                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel21.ToString
                                                                                                Dim level21 As String = dirLevel21.ToString
                                                                                                Dim diLevel22 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10 & "\" & level11 & "\" & level12 & "\" & level13 & "\" & level14 & "\" & level15 & "\" & level16 & "\" & level17 & "\" & level18 & "\" & level19 & "\" & level20 & "\" & level21)
                                                                                                Dim directorieslevel22() As System.IO.DirectoryInfo
                                                                                                directorieslevel22 = diLevel22.GetDirectories
                                                                                                For Each dirLevel22 As System.IO.DirectoryInfo In directorieslevel22
                                                                                                    col1 = col1 + 1

                                                                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel22.ToString
                                                                                                    Dim level22 As String = dirLevel22.ToString
                                                                                                    Dim diLevel23 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10 & "\" & level11 & "\" & level12 & "\" & level13 & "\" & level14 & "\" & level15 & "\" & level16 & "\" & level17 & "\" & level18 & "\" & level19 & "\" & level20 & "\" & level21 & "\" & level22)
                                                                                                    Dim directorieslevel23() As System.IO.DirectoryInfo
                                                                                                    directorieslevel23 = diLevel23.GetDirectories
                                                                                                    For Each dirLevel23 As System.IO.DirectoryInfo In directorieslevel23
                                                                                                        col1 = col1 + 1

                                                                                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel23.ToString
                                                                                                        Dim level23 As String = dirLevel23.ToString
                                                                                                        Dim diLevel24 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(rootDirectory & "\" & level1 & "\" & level2 & "\" & level3 & "\" & level4 & "\" & level5 & "\" & level6 & "\" & level7 & "\" & level8 & "\" & level9 & "\" & level10 & "\" & level11 & "\" & level12 & "\" & level13 & "\" & level14 & "\" & level15 & "\" & level16 & "\" & level17 & "\" & level18 & "\" & level19 & "\" & level20 & "\" & level21 & "\" & level22 & "\" & level23)
                                                                                                        Dim directorieslevel24() As System.IO.DirectoryInfo
                                                                                                        directorieslevel24 = diLevel24.GetDirectories
                                                                                                        ' Deepest level read. Level-24 folders are written
                                                                                                        ' in column Y, but their own subfolders are never
                                                                                                        ' listed, so anything more than 24 levels below the
                                                                                                        ' root is missing from the sheet.
                                                                                                        For Each dirLevel24 As System.IO.DirectoryInfo In directorieslevel24
                                                                                                            col1 = col1 + 1

                                                                                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, col1).Value = dirLevel24.ToString
                                                                                                            ' Since nothing below a level-24 folder is read, it
                                                                                                            ' takes its column back and ends its row straight
                                                                                                            ' away. Each one therefore gets a row of its own.
                                                                                                            col1 = col1 - 1
                                                                                                            row1 = row1 + 1
                                                                                                        Next
                                                                                                        ' From here outward, each level does the same after
                                                                                                        ' its subfolder loop: col1 returns to the parent's
                                                                                                        ' column and row1 moves down one. The row step
                                                                                                        ' happens whether or not the current row received a
                                                                                                        ' name, which is what produces the empty rows
                                                                                                        ' Empty_Rows removes later.
                                                                                                        col1 = col1 - 1
                                                                                                        row1 = row1 + 1
                                                                                                    Next
                                                                                                    col1 = col1 - 1
                                                                                                    row1 = row1 + 1
                                                                                                Next
                                                                                                col1 = col1 - 1
                                                                                                row1 = row1 + 1
                                                                                            Next
                                                                                            col1 = col1 - 1
                                                                                            row1 = row1 + 1
                                                                                        Next
                                                                                        col1 = col1 - 1
                                                                                        row1 = row1 + 1
                                                                                    Next
                                                                                    col1 = col1 - 1
                                                                                    row1 = row1 + 1
                                                                                Next
                                                                                col1 = col1 - 1
                                                                                row1 = row1 + 1
                                                                            Next
                                                                            col1 = col1 - 1
                                                                            row1 = row1 + 1
                                                                        Next
                                                                        col1 = col1 - 1
                                                                        row1 = row1 + 1
                                                                    Next
                                                                    col1 = col1 - 1
                                                                    row1 = row1 + 1
                                                                Next
                                                                col1 = col1 - 1
                                                                row1 = row1 + 1
                                                            Next
                                                            col1 = col1 - 1
                                                            row1 = row1 + 1
                                                        Next
                                                        col1 = col1 - 1
                                                        row1 = row1 + 1
                                                    Next
                                                    col1 = col1 - 1
                                                    row1 = row1 + 1
                                                Next
                                                col1 = col1 - 1
                                                row1 = row1 + 1
                                            Next
                                            col1 = col1 - 1
                                            row1 = row1 + 1
                                        Next
                                        col1 = col1 - 1
                                        row1 = row1 + 1
                                    Next
                                    col1 = col1 - 1
                                    row1 = row1 + 1
                                Next
                                col1 = col1 - 1
                                row1 = row1 + 1
                            Next
                            col1 = col1 - 1
                            row1 = row1 + 1
                        Next
                        col1 = col1 - 1
                        row1 = row1 + 1
                    Next
                    ' Back in the level-2 body, col1 drops to 2. This keeps the increments and
                    ' decrements balanced, so the next level-2 sibling lands again in column C.
                    col1 = col1 - 1
                    row1 = row1 + 1
                Next

                ' Level-1 folders end with only a row step; col1 is reset to 2 at the top of the
                ' next pass rather than decremented here.
                row1 = row1 + 1

            Next
            ' AutoFit runs before any header exists, so column widths follow the root path and the
            ' folder names only.
            Globals.ThisAddIn.Application.Columns.AutoFit()
            Globals.ThisAddIn.Application.Range("A1").Select()
            ' Inserting a whole row above row 1 pushes the entire listing down by one, with the
            ' root path moving to A2, and leaves row 1 free for the headers.
            Globals.ThisAddIn.Application.Rows("1:1").Select()

            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlDown, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

            Globals.ThisAddIn.Application.Range("A1").Select()

            ' Each header is written by selecting its cell and setting FormulaR1C1 to plain text.
            ' A header's number is its column number. Level1 therefore sits over column A, which
            ' holds the root path, Level2 over the level-1 folders, and so on.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level1"
            Globals.ThisAddIn.Application.Range("B1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level2"
            Globals.ThisAddIn.Application.Range("C1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level3"
            Globals.ThisAddIn.Application.Range("D1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level4"
            Globals.ThisAddIn.Application.Range("E1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level5"
            Globals.ThisAddIn.Application.Range("F1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level6"
            Globals.ThisAddIn.Application.Range("G1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level7"
            Globals.ThisAddIn.Application.Range("H1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level8"
            Globals.ThisAddIn.Application.Range("I1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level9"
            Globals.ThisAddIn.Application.Range("J1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level10"
            Globals.ThisAddIn.Application.Range("K1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level11"
            Globals.ThisAddIn.Application.Range("L1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level12"

            Globals.ThisAddIn.Application.Range("M1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level13"
            Globals.ThisAddIn.Application.Range("N1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level14"
            Globals.ThisAddIn.Application.Range("O1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level15"
            Globals.ThisAddIn.Application.Range("P1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level16"
            Globals.ThisAddIn.Application.Range("Q1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level17"
            Globals.ThisAddIn.Application.Range("R1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level18"
            Globals.ThisAddIn.Application.Range("S1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level19"
            Globals.ThisAddIn.Application.Range("T1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level20"
            Globals.ThisAddIn.Application.Range("U1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level21"
            Globals.ThisAddIn.Application.Range("V1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level22"
            Globals.ThisAddIn.Application.Range("W1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level23"
            Globals.ThisAddIn.Application.Range("X1").Select()

            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level24"

            Globals.ThisAddIn.Application.Range("Y1").Select()

            ' Level25 is the last header, in Y1, above the level-24 folders. The walk never writes
            ' past column Y.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Level25"

            ' Alignment, fill and bold are applied to all 25 header cells A1:Y1, whether or not
            ' any folder reached the deeper columns. Empty_Columns removes the unused ones
            ' afterwards.
            Globals.ThisAddIn.Application.Range("A1:Y1").Select()

            With Globals.ThisAddIn.Application.Selection

                .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = False
                .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext

                .MergeCells = False

            End With

            ' Fill and bold apply to the header range still selected from the step above, so the
            ' header row stands apart from the listing.
            With Globals.ThisAddIn.Application.Selection.Interior
                .Pattern = Microsoft.Office.Interop.Excel.Constants.xlBoth
                .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                .Color = 65535
                .TintAndShade = 0
                .PatternTintAndShade = 0

            End With

            Globals.ThisAddIn.Application.Selection.Font.Bold = True

            Globals.ThisAddIn.Application.Range("A1").Select()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Columns are pruned first, then rows. Both passes run even after the listing stopped on
        ' an error, and both act on whatever sheet is active.
        Empty_Columns()
        Empty_Rows()

        Try
            ' Saves the whole active workbook, not only the new sheet. A failure is reported, and
            ' the handler still goes on to close the form and restore the settings.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Close returns to this handler, so the progress bar is ended and alerts and screen
        ' updating are restored after the form has closed.
        Close()
        GlobalVariable1.EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        ' Leaves the sheet untouched and turns alerts and screen updating back on, whatever their
        ' state was when the form opened.
        Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ' Both branches open the same ImportFolderLevels.html topic. The help file comes from
        ' gReHelpFile_TS when eCAAT_TS_SelectState is True and from gReHelpFile otherwise.
        If eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ImportFolderLevels.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ImportFolderLevels.html")
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed by Using when it closes, so each click builds
        ' a new one.
        Using tipForm As New Frm_TipOftheDay
            tipForm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Deletes every column whose only non-empty cell is in row 1, that is, a header with no folder
    ''' name under it. For example, after a walk that reached level 3 at most, columns A to D hold
    ''' data and E to Y keep only their headers, so those 21 columns are removed.
    ''' </summary>
    Private Sub Empty_Columns()
        ' Any error ends the pass without a message, leaving the columns not yet checked as they
        ' are.
        Try
            ' Counts down from the last used column, so deleting a column shifts only columns
            ' already checked. With the header row in place, UsedRange starts at A1, so its column
            ' count equals the last column's index, 25 right after the headers are written.
            For i As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count To 1 Step -1
                ' CountA counts non-empty cells across the entire column. A count of 1 together
                ' with a non-empty row-1 cell means the header is the column's only entry.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 1 Then
                    ' A column whose single entry lies below row 1 is kept.
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value IsNot Nothing Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete

                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every fully empty row in the used range. The walk leaves one such row after each
    ''' folder with listed subfolders: in the Sales example that is row 3, row 4 once the header is
    ''' in. Removing these rows closes the gaps between paths.
    ''' </summary>
    Private Sub Empty_Rows()
        ' As in the column pass, any error ends the loop without a message.
        Try
            ' Works bottom-up because deleting a row shifts only the rows below it, which have
            ' already been checked. With the header in A1, the used row count equals the last
            ' row's index.
            For i As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count To 1 Step -1
                ' Unlike the column test, a count of 0 is needed here, so any row holding even one
                ' name stays.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(i)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete

                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
