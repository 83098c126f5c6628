' Copies the chart for the current Cbo_LoadTab choice to the clipboard as a bitmap. Button2_Click
' maps the choice to one of Chart1 to Chart12, renders that chart into a memory stream, rebuilds
' it as a Bitmap and hands it to the clipboard. Option Compare Text makes every = test on the
' choice case-insensitive, so "statistics" matches "Statistics".
Option Compare Text

Imports System.IO

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs an item selected in Cbo_LoadTab, because SelectedItem.ToString is called with no
    ''' Nothing check. The first matching branch wins, and a choice that matches no branch copies
    ''' nothing.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Percentile-All is the only choice that goes to Chart1, and it has no tab-text
        ' alternative.
        If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
            ' Every branch repeats the same steps on a different chart, so a change to how the
            ' image is copied must be made in all twelve branches.
            Dim strm As New MemoryStream
            ' SaveImage renders the chart as BMP bytes into the stream, so the image does not
            ' depend on how the control looks on screen.
            Chart1.SaveImage(strm, System.Drawing.Imaging.ImageFormat.Bmp)
            ' GDI+ needs the source stream to stay open for as long as a Bitmap built from it is
            ' alive, which is why bmp is disposed before strm.
            Dim bmp As New Bitmap(strm)
            ' Passing True keeps the image on the clipboard after the application exits.
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            strm.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(0).Text Then
            Dim strm As New MemoryStream
            Chart2.SaveImage(strm, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(strm)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            strm.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(1).Text Then
            Dim strm As New MemoryStream
            Chart3.SaveImage(strm, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(strm)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            strm.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(2).Text Then
            Dim strm As New MemoryStream
            Chart4.SaveImage(strm, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(strm)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            strm.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(3).Text Then
            Dim strm As New MemoryStream
            Chart5.SaveImage(strm, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(strm)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            strm.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(4).Text Then
            Dim strm As New MemoryStream
            Chart6.SaveImage(strm, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(strm)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            strm.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(5).Text Then
            Dim strm As New MemoryStream
            Chart7.SaveImage(strm, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(strm)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            strm.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(6).Text Then
            Dim strm As New MemoryStream
            Chart8.SaveImage(strm, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(strm)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            strm.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(7).Text Then
            Dim strm As New MemoryStream
            Chart9.SaveImage(strm, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(strm)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            strm.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(8).Text Then
            Dim strm As New MemoryStream
            Chart10.SaveImage(strm, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(strm)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            strm.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(9).Text Then
            Dim strm As New MemoryStream
            Chart11.SaveImage(strm, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(strm)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            strm.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            Dim strm As New MemoryStream
            Chart12.SaveImage(strm, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(strm)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            strm.Dispose()
        End If
    End Sub

End Class
