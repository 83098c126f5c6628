' Exports a rectangular cell range on the active sheet either to a PDF or to a JPG image, with the
' range's two corners taken from two text boxes. On load, the boxes are filled from the current
' selection. The OK handler checks the corners, then takes one of two paths. The PDF path exports
' the selection directly. The image path copies the range as a picture, pastes it into a temporary
' chart, exports that chart as a JPG and then deletes the chart and the pasted picture. Screen
' updating and alerts are switched off while it works, and each exit restores them.
Option Compare Text
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
Public Class Frm_Image_PDF
    ''' <summary>
    ''' These hold the corner text last read from the boxes; every use reads the boxes again first.
    ''' </summary>
    Dim RangeFrom As String = Nothing
    Dim RangeTo As String = Nothing

    Private Sub Frm_Image_PDF_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' QuickTip gets the same caption whichever state flag is set.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Range To PDF/Image"

        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Range To PDF/Image"
        Else
            QuickTip = "Range To PDF/Image"
        End If


        Try
            ' Address gives absolute references, so "$B$2:$D$5" becomes "B2:D5" and splits into
            ' "B2" and "D5".
            Dim cell As String = CStr(Globals.ThisAddIn.Application.Selection.Address())
            cell = cell.Replace("$", "")

            Txt_RangeFrom.Text = cell.Split(":")(0)
            ' A single-cell selection has no colon, so index 1 throws here after the From box is
            ' filled; the empty Catch leaves the To box as it was.
            Txt_RangeTo.Text = cell.Split(":")(1)
        Catch ex As Exception

        End Try


    End Sub

    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' The message shows only when both boxes are empty; if just one is empty, the Range call
        ' below fails and the Catch reports it.
        If Txt_RangeFrom.Text = "" And Txt_RangeTo.Text = "" Then
            MessageBox.Show("Please select the range to convert as PDF/Image.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Else
            Try
                RangeFrom = Txt_RangeFrom.Text
                RangeTo = Txt_RangeTo.Text
                ' Application.Range throws on text that is not a valid reference, which the Catch
                ' turns into the "valid cell reference" message.
                Dim FromCell As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Range(RangeFrom)
                Dim ToCell As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Range(RangeTo)
                ' Both the row and the column of From must be no greater than those of To; for
                ' example, From "D2" with To "B5" is rejected because column 4 is greater than
                ' column 2.
                If FromCell.Row > ToCell.Row Or FromCell.Column > ToCell.Column Then
                    MessageBox.Show("To cell reference cannot be greater than From cell reference", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show("Please enter a valid cell reference in both boxes.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Exit Sub
            End Try
            Try
                If Rb_RngToPDF.Checked = True Then
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim PDFFile As String
                    GFName = "Range_To_PDF"
                    Try
                        PDFFile = Nothing
                        ' The file name is the sheet name alone, with no folder.
                        PDFFile = Globals.ThisAddIn.Application.ActiveSheet.Name & ".pdf"
                        If File.Exists(PDFFile) Then
                            ' The suffix joins day, month, year and the current second without
                            ' padding; a counter is added while that name is already taken.
                            Dim PDFBase As String = Globals.ThisAddIn.Application.ActiveSheet.Name & "_" & Now.Day & "_" & Now.Month & "_" & Now.Year & "_" & Now.Second
                            PDFFile = PDFBase & ".pdf"
                            Dim n As Integer = 1
                            ' If the dated name is also taken, _1, _2 and so on are appended until
                            ' a free name is found.
                            Do While File.Exists(PDFFile)
                                PDFFile = PDFBase & "_" & n & ".pdf"
                                n += 1
                            Loop
                        End If
                        RangeFrom = Txt_RangeFrom.Text
                        RangeTo = Txt_RangeTo.Text
                        ' The range is selected because the export below acts on Selection rather
                        ' than on a Range variable.
                        Globals.ThisAddIn.Application.Range(RangeFrom & ":" & RangeTo).Select()
                        Globals.ThisAddIn.Application.Selection.ExportAsFixedFormat(Type:=XlFixedFormatType.xlTypePDF, Filename:=PDFFile, Quality:=XlFixedFormatQuality.xlQualityStandard,
                                         IncludeDocProperties:=True, IgnorePrintAreas:=False, OpenAfterPublish:=False)


                        If MessageBox.Show("Selected range has been converted successfully. Do you want to open the PDF file now?", "eCAAT",
                       MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                            ' Process.Start opens the file with the program associated with .pdf.
                            Process.Start(PDFFile)
                        End If


                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End Try

                ElseIf Rb_RngToImg.Checked = True Then
                    Globals.ThisAddIn.Application.ScreenUpdating = False


                    Try

                        ' Specify the Sheet Name
                        Dim SNo As String = Nothing
                        SNo = Globals.ThisAddIn.Application.ActiveSheet.Name

                        RangeFrom = Txt_RangeFrom.Text
                        RangeTo = Txt_RangeTo.Text
                        Globals.ThisAddIn.Application.Range(RangeFrom & ":" & RangeTo).Select()

                        ' Copy range as a picture, specifically to a chart in case the original data on the worksheet changes 
                        Dim ws As Microsoft.Office.Interop.Excel.Worksheet = Globals.ThisAddIn.Application.Selection.Worksheet
                        ' Setting CutCopyMode to 0 clears any pending copy before the picture is
                        ' copied.
                        Globals.ThisAddIn.Application.CutCopyMode = CType(0, XlCutCopyMode)
                        Globals.ThisAddIn.Application.Selection.CopyPicture(XlPictureAppearance.xlScreen,
                                                            Microsoft.Office.Interop.Excel.XlCopyPictureFormat.xlPicture)
                        ' The paste lands on the sheet as a new shape, and the code takes the last
                        ' item in Shapes to be that picture.
                        Globals.ThisAddIn.Application.ActiveSheet.Paste()
                        Dim count = ws.Shapes.Count
                        Dim p As Microsoft.Office.Interop.Excel.Shape = Globals.ThisAddIn.Application.ActiveSheet.Shapes.Item(count)
                        p.Copy()

                        ' The chart is given the picture's own width and height, so the exported
                        ' image has the range's proportions.
                        Dim o = Globals.ThisAddIn.Application.Worksheets(SNo).ChartObjects.Add(Left:=200, Top:=200, Width:=p.Width, Height:=p.Height)
                        Dim oChartObject As Microsoft.Office.Interop.Excel.ChartObject = o

                        ' Activate the Chart object and Paste the picture 
                        oChartObject.Activate()
                        Globals.ThisAddIn.Application.ActiveChart.ChartArea.Select()
                        Globals.ThisAddIn.Application.ActiveChart.Paste()


                        ' GetSaveAsFilename returns False, not a string, when the user cancels,
                        ' which is why the TypeOf test guards the export.
                        Dim fname = Globals.ThisAddIn.Application.GetSaveAsFilename("", _
                              "Image (*.jpg), *.jpg")
                        Dim fn1 As String
                        Dim el As String
                        If TypeOf fname Is String Then
                        Try
                            fn1 = Path.Combine(Path.GetDirectoryName(CStr(fname)), Path.GetFileNameWithoutExtension(CStr(fname)))
                            el = Path.GetExtension(CStr(fname)).TrimStart("."c)
                            fname = fname
                            If File.Exists(fname) Then
                                ' A name that already exists gets a day_month_year_second suffix
                                ' and is always given the .jpg extension.
                                fname = fn1 & "_" & Now.Day & "_" & Now.Month & "_" & Now.Year & "_" & Now.Second & ".jpg"
                            End If
                        Catch ex As Exception

                        End Try


                        ' The chart, which now holds the pasted picture, is written out as a JPG,
                        ' and this file is the image.
                        Globals.ThisAddIn.Application.ActiveChart.Export(fname, "jpg")


                        If MessageBox.Show("Selected range has been converted successfully. Do you want to open the Image now?", "eCAAT",
                       MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                            Process.Start(fname)
                        End If
                        End If

                        ' Activating A1 moves the focus off the chart before it is deleted; this
                        ' cleanup also runs when the save dialog was cancelled.
                        Globals.ThisAddIn.Application.Worksheets(SNo).Cells(1, 1).Activate()
                        ' The newest chart object is taken to be the temporary one added above.
                        Globals.ThisAddIn.Application.Worksheets(SNo).ChartObjects(Globals.ThisAddIn.Application.Worksheets(SNo).ChartObjects.Count).Delete()
                        p.Delete()
                    Catch ex As Exception

                    End Try
                End If
                ' The selection is reset to A1 before the form closes and the application settings
                ' are restored.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                Me.Close()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Cancel restores the same two settings that OK switches off.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' The help file is chosen by the same state flags used at load, and each branch opens the
        ' same topic anchor.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, CType("ConvertCells.html#IDH_RangeToPDFImageSNAC", String))
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, CType("ConvertCells.html#IDH_RangeToPDFImageSNAC", String))
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, CType("ConvertCells.html#IDH_RangeToPDFImageSNAC", String))
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed when the Using block ends.
        Using frm As New Frm_TipOftheDay()
            frm.ShowDialog()
        End Using
    End Sub
End Class
