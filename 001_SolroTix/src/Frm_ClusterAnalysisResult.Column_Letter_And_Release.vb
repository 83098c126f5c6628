' Maps a one-based column number to spreadsheet column letters and releases a COM object, then
' forces garbage collection.
Imports WINCER_GRD
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "UDF"


    Private Function ConvertToLetter(ByVal num As Integer) As String
        'Find the column letter for a column index (number is greater than 0)
        num = num - 1
        ' After the shift num is zero-based; 702 covers 26 one-letter plus 676 two-letter columns.
        If num < 0 Or num >= 702 Then
            'Column is out of range
            Return "-"
        ElseIf num < 26 Then
            Return Chr(num + Asc("A"))
        Else
            ' Column 28 gives num 27: 27 \ 26 = 1 yields A, 27 Mod 26 = 1 yields B, so AB.
            Return Chr(num \ 26 + Asc("A") - 1) & Chr(num Mod 26 + Asc("A"))
        End If
    End Function

    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Runs whether or not the release threw.
            GC.Collect()
        End Try
    End Sub

#End Region

End Class
