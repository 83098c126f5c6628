Option Compare Text

Imports System.IO
Imports System.Drawing.Imaging
Imports System.Windows
Imports System.Windows.Forms.DataVisualization.Charting

Imports SolroTix.ConnectionModule



Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the chart for the current combo selection to the clipboard as a bitmap. If the text
    ''' matches no branch, nothing is copied and the clipboard keeps its old contents.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Comparisons here ignore case because of Option Compare Text. SelectedItem must be set,
        ' since ToString on Nothing throws NullReferenceException. Branches are tested in order
        ' and the first match wins. Or evaluates both sides, so each tested ElseIf reads its tab
        ' page even when its fixed label matches.
        If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
            ' The stream stays open because a Bitmap built from a stream needs it for the bitmap's
            ' lifetime. Passing True to SetDataObject keeps the picture on the clipboard after the
            ' application exits.
            Dim stream As New MemoryStream()
            ' Chart Name            ' Is The Name Of The Chart
            ' ImageFormat.Bmp       ' Is The Format To Save The Image In
            '' PARA COPIAR GRAFICO AL OFFICE ..............................................
            Me.Chart1.SaveImage(stream, ImageFormat.Bmp)
            ' Bitmap is what used to convert the "stream" to "image"
            Dim bm As New Bitmap(stream)
            '' THIS IS WHERE WE COPY THE IMAGE ONTO THE CLIPBOARD...........................
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            stream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or _
         Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(0).Text Then

            ' Band 1-10, from tab page 0.
            Dim stream As New MemoryStream()
            ' Chart Name            ' Is The Name Of The Chart
            ' ImageFormat.Bmp       ' Is The Format To Save The Image In
            '' PARA COPIAR GRAFICO AL OFFICE ..............................................
            Me.Chart2.SaveImage(stream, ImageFormat.Bmp)
            ' Bitmap is what used to convert the "stream" to "image"
            Dim bm As New Bitmap(stream)
            '' THIS IS WHERE WE COPY THE IMAGE ONTO THE CLIPBOARD...........................
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or _
               Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(1).Text Then

            ' Band 11-20, from tab page 1.
            Dim stream As New MemoryStream()
            ' Chart Name            ' Is The Name Of The Chart
            ' ImageFormat.Bmp       ' Is The Format To Save The Image In
            '' PARA COPIAR GRAFICO AL OFFICE ..............................................
            Me.Chart3.SaveImage(stream, ImageFormat.Bmp)
            ' Bitmap is what used to convert the "stream" to "image"
            Dim bm As New Bitmap(stream)
            '' THIS IS WHERE WE COPY THE IMAGE ONTO THE CLIPBOARD...........................
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or _
               Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(2).Text Then

            ' Band 21-30, from tab page 2.
            Dim stream As New MemoryStream()
            ' Chart Name            ' Is The Name Of The Chart
            ' ImageFormat.Bmp       ' Is The Format To Save The Image In
            '' PARA COPIAR GRAFICO AL OFFICE ..............................................
            Me.Chart4.SaveImage(stream, ImageFormat.Bmp)
            ' Bitmap is what used to convert the "stream" to "image"
            Dim bm As New Bitmap(stream)
            '' THIS IS WHERE WE COPY THE IMAGE ONTO THE CLIPBOARD...........................
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or _
               Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(3).Text Then

            ' Band 31-40, from tab page 3.
            Dim stream As New MemoryStream()
            ' Chart Name            ' Is The Name Of The Chart
            ' ImageFormat.Bmp       ' Is The Format To Save The Image In
            '' PARA COPIAR GRAFICO AL OFFICE ..............................................
            Me.Chart5.SaveImage(stream, ImageFormat.Bmp)
            ' Bitmap is what used to convert the "stream" to "image"
            Dim bm As New Bitmap(stream)
            '' THIS IS WHERE WE COPY THE IMAGE ONTO THE CLIPBOARD...........................
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or _
                  Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(4).Text Then

            ' Band 41-50, from tab page 4.
            Dim stream As New MemoryStream()
            ' Chart Name            ' Is The Name Of The Chart
            ' ImageFormat.Bmp       ' Is The Format To Save The Image In
            '' PARA COPIAR GRAFICO AL OFFICE ..............................................
            Me.Chart6.SaveImage(stream, ImageFormat.Bmp)
            ' Bitmap is what used to convert the "stream" to "image"
            Dim bm As New Bitmap(stream)
            '' THIS IS WHERE WE COPY THE IMAGE ONTO THE CLIPBOARD...........................
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or _
                   Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(5).Text Then

            ' Band 51-60, from tab page 5.
            Dim stream As New MemoryStream()
            ' Chart Name            ' Is The Name Of The Chart
            ' ImageFormat.Bmp       ' Is The Format To Save The Image In
            '' PARA COPIAR GRAFICO AL OFFICE ..............................................
            Me.Chart7.SaveImage(stream, ImageFormat.Bmp)
            ' Bitmap is what used to convert the "stream" to "image"
            Dim bm As New Bitmap(stream)
            '' THIS IS WHERE WE COPY THE IMAGE ONTO THE CLIPBOARD...........................
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or _
                       Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(6).Text Then

            ' Band 61-70, from tab page 6.
            Dim stream As New MemoryStream()
            ' Chart Name            ' Is The Name Of The Chart
            ' ImageFormat.Bmp       ' Is The Format To Save The Image In
            '' PARA COPIAR GRAFICO AL OFFICE ..............................................
            Me.Chart8.SaveImage(stream, ImageFormat.Bmp)
            ' Bitmap is what used to convert the "stream" to "image"
            Dim bm As New Bitmap(stream)
            '' THIS IS WHERE WE COPY THE IMAGE ONTO THE CLIPBOARD...........................
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or _
                           Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(7).Text Then

            ' Band 71-80, from tab page 7.
            Dim stream As New MemoryStream()
            ' Chart Name            ' Is The Name Of The Chart
            ' ImageFormat.Bmp       ' Is The Format To Save The Image In
            '' PARA COPIAR GRAFICO AL OFFICE ..............................................
            Me.Chart9.SaveImage(stream, ImageFormat.Bmp)
            ' Bitmap is what used to convert the "stream" to "image"
            Dim bm As New Bitmap(stream)
            '' THIS IS WHERE WE COPY THE IMAGE ONTO THE CLIPBOARD...........................
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            stream.Dispose()


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or _
                               Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(8).Text Then

            ' Band 81-90, from tab page 8.
            Dim stream As New MemoryStream()
            ' Chart Name            ' Is The Name Of The Chart
            ' ImageFormat.Bmp       ' Is The Format To Save The Image In
            '' PARA COPIAR GRAFICO AL OFFICE ..............................................
            Me.Chart10.SaveImage(stream, ImageFormat.Bmp)
            ' Bitmap is what used to convert the "stream" to "image"
            Dim bm As New Bitmap(stream)
            '' THIS IS WHERE WE COPY THE IMAGE ONTO THE CLIPBOARD...........................
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            stream.Dispose()


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or _
                               Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(9).Text Then

            ' Band 91-100, from tab page 9, the last page this method reads.
            Dim stream As New MemoryStream()
            ' Chart Name            ' Is The Name Of The Chart
            ' ImageFormat.Bmp       ' Is The Format To Save The Image In
            '' PARA COPIAR GRAFICO AL OFFICE ..............................................
            Me.Chart11.SaveImage(stream, ImageFormat.Bmp)
            ' Bitmap is what used to convert the "stream" to "image"
            Dim bm As New Bitmap(stream)
            '' THIS IS WHERE WE COPY THE IMAGE ONTO THE CLIPBOARD...........................
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then

            ' This test is reached only after the ten band conditions have read TabPages(0) to
            ' TabPages(9), so fewer than ten pages throws ArgumentOutOfRangeException before it. A
            ' tab page titled "Statistics" would be caught by its band branch first.
            Dim stream As New MemoryStream()
            ' Chart Name            ' Is The Name Of The Chart
            ' ImageFormat.Bmp       ' Is The Format To Save The Image In
            '' PARA COPIAR GRAFICO AL OFFICE ..............................................
            Me.Chart12.SaveImage(stream, ImageFormat.Bmp)
            ' Bitmap is what used to convert the "stream" to "image"
            Dim bm As New Bitmap(stream)
            '' THIS IS WHERE WE COPY THE IMAGE ONTO THE CLIPBOARD...........................
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            stream.Dispose()


        End If
    End Sub


End Class
