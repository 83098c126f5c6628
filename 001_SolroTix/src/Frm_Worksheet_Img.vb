' Cuts the active worksheet into bands of 25 rows and turns each band into a JPEG file, saved
' either in a per-user temporary folder or under a name the user picks, and shows the first band
' as a preview in the form. GetRange must run first. It finds the sheet's last used cell, fills
' the interval grid and the shared gLowerBound and gUpperBound lists, and sets LastCellText.
' Picture_Preview and Btn_Ok_Click read those values to build each band's address. Each band goes
' through the same Excel steps: select it, copy it as a picture, paste it onto the sheet, paste it
' again into a new chart object of the same size, export the chart, then delete both the chart and
' the pasted shape.
Imports Microsoft.Office.Interop.Excel
Public Class Frm_Worksheet_Img
    ''' <summary>
    ''' Builds one grid row per 25-row band, from row 1 up to the last used row. For a last cell in
    ''' row 60 the rows are 1–25, 26–50 and 51–75. The final upper bound is then cut to 60 in both
    ''' the grid and gUpperBound, so the two lists hold matching pairs at the same index.
    ''' </summary>
    Sub GetRange()
        'Search Last cell in worksheet
        gUpperBound.Clear()

        gLowerBound.Clear()

        ' Selecting the last used cell lets its address be read from Selection on the next line;
        ' this moves the user's selection in the workbook.
        Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell).Select()

        Dim LastCelladdress As String

        LastCelladdress = Globals.ThisAddIn.Application.Selection.Address
        ' LastCellText is later placed after each band's upper row number as the end column of
        ' every band address, while the other part, converted to Integer below, serves as the last
        ' row.
        LastCellText = REMOVEALPHA(LastCelladdress)
        LastCelladdress = REMOVENUMERIC(LastCelladdress)
        ' This implicit String to Integer conversion sits before the Try, so a failure here is not
        ' turned into the message box below.
        Dim Rowmax As Integer = LastCelladdress
        Dim D, j, i As Integer
        Try
            D = 0
            dgIntervals.AllowUserToAddRows = True
            ' Old rows are removed so the grid matches the freshly cleared bound lists.
            dgIntervals.Rows.Clear()
            For D = 1 To Rowmax Step 25
                i = dgIntervals.Rows.Add()
                j = i
                With dgIntervals
                    .Rows.Item(j).Cells.Item(0).Value = IIf(InStr(CStr(D), ".", CompareMethod.Text) > 0, Format(D, "###################0.00"), D)
                    ' The lists take the values just written to the cells, so the grid and the
                    ' lists always hold the same numbers.
                    gLowerBound.Add(.Rows.Item(j).Cells.Item(0).Value)
                    .Rows.Item(j).Cells.Item(1).Value = IIf(InStr(CStr(D + 25 - 1), ".", CompareMethod.Text) > 0, Format(D + 25 - 1, "###################0.00"), D + 25 - 1)
                    gUpperBound.Add(.Rows.Item(j).Cells.Item(1).Value)
                End With
            Next D
            ' j still holds the index of the last added row, so only the last band's upper bound
            ' is clamped to Rowmax.
            dgIntervals.Rows.Item(j).Cells.Item(1).Value = Rowmax
            Dim w As Integer = gUpperBound.Count - 1
            gUpperBound(w) = Rowmax
        Catch
            ' Any error inside the Try ends here with this message and leaves the grid and lists
            ' as far as they were filled.
            MessageBox.Show("Please set  Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the band export for the first band only, because the loop leaves with Exit For after
    ''' one pass, then loads that band's file into Pic_Preview. On any error, the chart and shape
    ''' created so far are removed and the preview is cleared before the message is shown.
    ''' </summary>
    Sub Picture_Preview()
        ' s1 and c are declared outside the Try so the outer Catch can delete whatever was created
        ' before a failure.
        Dim s1 As Shape = Nothing
        Dim c As Microsoft.Office.Interop.Excel.ChartObject = Nothing
        Try
            GFName = "WorkSheetToImage"
            Dim w As Integer = gUpperBound.Count - 1
            For z As Integer = 0 To w Step 1
                Dim Lw, Uw, Rangestr As String

                Lw = Nothing
                Uw = Nothing
                Rangestr = Nothing
                Lw = gLowerBound(z).ToString()
                Uw = gUpperBound(z).ToString()
                ' For the band 26–50 with end column F, the address built is "A26 : F50".
                Rangestr = "A" & Lw & " : " & LastCellText & Uw & ""
                Dim wksht As String = Nothing
                wksht = Globals.ThisAddIn.Application.ActiveSheet.Name
                Dim Myrange As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Range(Rangestr)
                Myrange.Select()

                ' Copy the range as a picture
                Dim wsObject As Worksheet = CType(Globals.ThisAddIn.Application.Selection.Worksheet, Worksheet)
                ' Clearing CutCopyMode drops any earlier copy before the new picture copy.
                Globals.ThisAddIn.Application.CutCopyMode = False
                ' The range is copied to the clipboard as a picture of how it looks on screen, and
                ' Paste then puts that picture on the active sheet as a new shape.
                Globals.ThisAddIn.Application.Selection.CopyPicture(XlPictureAppearance.xlScreen, XlCopyPictureFormat.xlPicture)
                Globals.ThisAddIn.Application.ActiveSheet.Paste()

                ' The last item in Shapes is taken as the picture just pasted, which depends on
                ' the paste adding it at the end of the collection.
                Dim sCnt As Integer = wsObject.Shapes.Count
                s1 = wsObject.Shapes.Item(sCnt)
                s1.Copy()
                ' Create a new chart with the picture
                c = Globals.ThisAddIn.Application.Worksheets(wksht).ChartObjects.Add(s1.Left, s1.Top, s1.Width, s1.Height)
                c.Activate()
                Globals.ThisAddIn.Application.ActiveChart.ChartArea.Select()
                Globals.ThisAddIn.Application.ActiveChart.Paste()


                Dim filePath, filePath1 As String

                Try
                    filePath = ("C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\")
                    filePath1 = "Img" & (z + 1).ToString()
                    filePath = (filePath & filePath1 & ".jpg")
                    ' If this export throws, the Catch builds the name again with the CountValue
                    ' result appended to Img plus the band number and exports once more; a second
                    ' failure reaches the outer Catch.
                    Globals.ThisAddIn.Application.ActiveChart.Export(filePath, "jpg")

                Catch ex As Exception
                    Dim filePath2, filePath3 As String
                    filePath2 = ("C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\")
                    filePath3 = "Img" & (z + 1).ToString()
                    filePath3 = filePath3 & CountValue(filePath3)
                    filePath2 = (filePath2 & filePath3 & ".jpg")
                    Globals.ThisAddIn.Application.ActiveChart.Export(filePath2, "jpg")

                End Try

                Globals.ThisAddIn.Application.Range("A1:A1").Select()
                ' The chart removed is the last one in ChartObjects, taken to be the one added
                ' above. The pasted shape is deleted next, so neither temporary object stays on
                ' the sheet.
                Globals.ThisAddIn.Application.Worksheets(wksht).ChartObjects(Globals.ThisAddIn.Application.Worksheets(wksht).ChartObjects.Count).Delete()
                c = Nothing

                s1.Delete()
                s1 = Nothing

                ' No records the exported band so the file loaded below matches it; after the
                ' single pass z is 0, so Img1.jpg is read.
                No = z
                Exit For
            Next
            ' Image.FromFile keeps the file open while the image is in use, so the image is copied
            ' and the file closed at once, leaving it free to be deleted or exported over. Any
            ' error here removes the temporary picture and chart, clears the preview and is shown.
            Dim oldImage As System.Drawing.Image = Pic_Preview.Image
            Using img As System.Drawing.Image = System.Drawing.Image.FromFile("C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\Img" & No + 1 & ".jpg")
                Pic_Preview.Image = New System.Drawing.Bitmap(img)
            End Using
            ' The old bitmap is disposed only after the new one is assigned, so the picture box
            ' never holds a disposed image.
            If oldImage IsNot Nothing Then oldImage.Dispose()
        Catch ex As Exception
            Try
                If c IsNot Nothing Then c.Delete()
                If s1 IsNot Nothing Then s1.Delete()
            Catch
            End Try
            ' The current image is detached from the picture box before it is disposed, for the
            ' same reason as above.
            Dim staleImage As System.Drawing.Image = Pic_Preview.Image
            Pic_Preview.Image = Nothing
            If staleImage IsNot Nothing Then staleImage.Dispose()
            MessageBox.Show("Preview could not be created. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Index of the band last exported by Picture_Preview; the file it loads is Img followed by No
    ''' + 1.
    ''' </summary>
    Private No As Integer = 0
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Deletes every file directly inside the per-user temporary folder and leaves subfolders
    ''' alone; Directory.GetFiles throws if the folder does not exist.
    ''' </summary>
    Sub Delete_Preview_Images()
        Dim path As String = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\"
        Dim did As String() = System.IO.Directory.GetFiles(path, "*.*", IO.SearchOption.TopDirectoryOnly)

        For Each fileNames In did
            System.IO.File.Delete(fileNames)
        Next
    End Sub
    ''' <summary>
    ''' Removes the files, then each subfolder through a recursive call, and only then the folder
    ''' itself, because Directory.Delete without the recursive flag needs an empty folder. A path
    ''' that does not exist is left as it is.
    ''' </summary>
    Private Sub DeleteDirectory(path As String)
        If (System.IO.Directory.Exists(path)) Then
            For Each fileName In System.IO.Directory.GetFiles(path)
                System.IO.File.Delete(fileName)
            Next

            For Each directoryName In System.IO.Directory.GetDirectories(path)
                DeleteDirectory(directoryName)
            Next

            System.IO.Directory.Delete(path)
        End If

    End Sub

    ''' <summary>
    ''' Exports every band, not only the first. Yes writes Img1.jpg, Img2.jpg and so on into the
    ''' temporary folder, with the same steps and fallback naming as Picture_Preview. No asks for a
    ''' file name and numbers the output files after it.
    ''' </summary>
    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click

        STartProgressBar()

        GFName = "WorkSheetToImage"

        If MessageBox.Show("Do you want to save images? " & vbCrLf & " Click ""Yes"" to save in default location." & vbCrLf & " Click ""No"" to save in user location.", _
                            "eCAAT", MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Information) = DialogResult.Yes Then

            Dim w As Integer = gUpperBound.Count - 1
            For z As Integer = 0 To w Step 1
                Dim Lw, Uw, Rangestr As String

                Lw = Nothing
                Uw = Nothing
                Rangestr = Nothing
                Lw = gLowerBound(z).ToString()
                Uw = gUpperBound(z).ToString()
                Rangestr = "A" & Lw & " : " & LastCellText & Uw & ""
                Dim wksht As String = Nothing
                wksht = Globals.ThisAddIn.Application.ActiveSheet.Name
                Dim Myrange As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Range(Rangestr)
                Myrange.Select()

                ' Copy the range as a picture
                Dim wsObject As Worksheet = CType(Globals.ThisAddIn.Application.Selection.Worksheet, Worksheet)
                Globals.ThisAddIn.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.Selection.CopyPicture(XlPictureAppearance.xlScreen, XlCopyPictureFormat.xlPicture)
                Globals.ThisAddIn.Application.ActiveSheet.Paste()

                Dim sCnt As Integer = wsObject.Shapes.Count
                Dim s1 As Shape = wsObject.Shapes.Item(sCnt)
                s1.Copy()
                ' Create a new chart with the picture
                Dim c As Microsoft.Office.Interop.Excel.ChartObject = Globals.ThisAddIn.Application.Worksheets(wksht).ChartObjects.Add(s1.Left, s1.Top, s1.Width, s1.Height)
                c.Activate()
                Globals.ThisAddIn.Application.ActiveChart.ChartArea.Select()
                Globals.ThisAddIn.Application.ActiveChart.Paste()


                Dim filePath, filePath1 As String

                Try
                    filePath = ("C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\")
                    filePath1 = "Img" & (z + 1).ToString()
                    filePath = (filePath & filePath1 & ".jpg")
                    Globals.ThisAddIn.Application.ActiveChart.Export(filePath, "jpg")

                Catch ex As Exception
                    Dim filePath2, filePath3 As String
                    filePath2 = ("C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\")
                    filePath3 = "Img" & (z + 1).ToString()
                    filePath3 = filePath3 & CountValue(filePath3)
                    filePath2 = (filePath2 & filePath3 & ".jpg")
                    Globals.ThisAddIn.Application.ActiveChart.Export(filePath2, "jpg")

                End Try
                Globals.ThisAddIn.Application.Range("A1:A1").Select()
                Globals.ThisAddIn.Application.Worksheets(wksht).ChartObjects(Globals.ThisAddIn.Application.Worksheets(wksht).ChartObjects.Count).Delete()
                s1.Delete()
            Next
        Else
            ' GetSaveAsFilename returns the Boolean False when the dialog is cancelled, so a
            ' Boolean result means cancel; the progress bar is ended before leaving.
            Dim filePath As Object = Globals.ThisAddIn.Application.GetSaveAsFilename("", "Image (*.jpg), *.jpg")
            If TypeOf filePath Is Boolean Then
                EndProgressBar()
                Exit Sub
            End If

            'removing extension to add numeric value for multiple images 
            Dim imagename, imageext As String
            ' For C:\Out\Sheet.jpg this gives C:\Out\Sheet and jpg, so band z is saved as
            ' C:\Out\Sheet followed by z + 1, as in Sheet1.jpg and Sheet2.jpg.
            imagename = filePath.Substring(0, filePath.LastIndexOf("."))
            imageext = filePath.Substring(filePath.LastIndexOf(".") + 1)

            Dim w As Integer = gUpperBound.Count - 1
            For z As Integer = 0 To w Step 1
                Dim Lw, Uw, Rangestr As String
                Lw = Nothing
                Uw = Nothing
                Rangestr = Nothing
                Lw = gLowerBound(z).ToString()
                Uw = gUpperBound(z).ToString()
                Rangestr = "A" & Lw & " : " & LastCellText & Uw & ""
                Dim wksht As String = Nothing
                wksht = Globals.ThisAddIn.Application.ActiveSheet.Name
                Dim Myrange As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Range(Rangestr)
                Myrange.Select()

                '' Copy the range as a picture
                Dim wsObject As Worksheet = CType(Globals.ThisAddIn.Application.Selection.Worksheet, Worksheet)
                Globals.ThisAddIn.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.Selection.CopyPicture(XlPictureAppearance.xlScreen, XlCopyPictureFormat.xlPicture)
                Globals.ThisAddIn.Application.ActiveSheet.Paste()

                Dim sCnt As Integer = wsObject.Shapes.Count
                Dim s1 As Shape = wsObject.Shapes.Item(sCnt)
                s1.Copy()
                ' Create a new chart with the picture
                Dim c As Microsoft.Office.Interop.Excel.ChartObject = Globals.ThisAddIn.Application.Worksheets(wksht).ChartObjects.Add(s1.Left, s1.Top, s1.Width, s1.Height)
                c.Activate()
                Globals.ThisAddIn.Application.ActiveChart.ChartArea.Select()
                Globals.ThisAddIn.Application.ActiveChart.Paste()
                Try
                    Dim imageIndex As String = imagename & (z + 1).ToString()
                    filePath = imageIndex & "." & imageext
                Catch ex As Exception

                End Try
                Try

                    ' A file already at that name is removed first; a failed delete is ignored and
                    ' left to Export.
                    If System.IO.File.Exists(filePath) = True Then
                        System.IO.File.Delete(filePath)
                    End If
                Catch ex As Exception

                End Try
                ' The format passed is always jpg, whatever extension the user typed, so the
                ' extension only affects the file name.
                Globals.ThisAddIn.Application.ActiveChart.Export(filePath, "jpg")

                Globals.ThisAddIn.Application.Range("A1:A1").Select()

                Globals.ThisAddIn.Application.Worksheets(wksht).ChartObjects(Globals.ThisAddIn.Application.Worksheets(wksht).ChartObjects.Count).Delete()

                s1.Delete()

            Next
        End If
        EndProgressBar()
        ' Both branches end here, and the message is reached only when no step threw.
        MessageBox.Show("Worksheet to images converted successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''Quick Tip Clicked
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using Ft As New Frm_TipOftheDay
            Ft.ShowDialog()
        End Using
    End Sub

    Private Sub Frm_Worksheet_Img_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' QuickTip gets the same topic text whichever state flag is set.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Worksheet To Image"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Worksheet To Image"
        Else
            QuickTip = "Worksheet To Image"
        End If
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' Opens the worksheet-to-image topic in gReHelpFile by its page name and anchor.
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ConvertCells.html#IDH_WorksheetToImageSNAC")
    End Sub

End Class
