' Converts 1-based column numbers to spreadsheet-style letters, and releases COM objects, forcing
' a garbage collection afterwards.
Partial Public Class Temp_Frm_ABCDAnalysisResult
    Inherits Form

    Private Function ConvertToLetter(ByVal num As Integer) As String
        Dim strResult As String
        num = num - 1
        ' Only inputs 1 to 702 (A to ZZ) are mapped; anything else gives "-".
        If num < 0 Or num >= 702 Then
            strResult = "-"
        Else
            If (num < 26) Then
                strResult = Chr(num + 65)
            Else
                ' Example: 28 becomes 27, giving Chr(65) "A" and Chr(66) "B", so the result is
                ' "AB".
                strResult = Chr(num \ 26 + 64) & Chr(num Mod 26 + 65)
            End If
        End If
        Return strResult
    End Function

    Private Sub releaseObject1(ByVal obj As Object)
        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Runs whether or not the release throws.
            GC.Collect()
        End Try
    End Sub

End Class
