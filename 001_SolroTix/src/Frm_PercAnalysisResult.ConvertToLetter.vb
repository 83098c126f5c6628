' Turns 1-based column numbers into spreadsheet-style letters and releases COM objects.
Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form


    Private Function ConvertToLetter(num As Integer) As String
        num -= 1
        ' Only inputs 1 through 702 map to labels A through ZZ; anything else returns "-".
        If num < 0 Or num >= 702 Then
            Return "-"
        End If
        If num < Asc("Z") - Asc("A") + 1 Then
            Return Chr(num + Asc("A"))
        End If
        ' Example: 28 becomes 27, so 27\26=1 gives "A" and 27 Mod 26=1 gives "B", making "AB".
        Return Chr(num \ (Asc("Z") - Asc("A") + 1) + Asc("A") - 1) & _
               Chr(num Mod (Asc("Z") - Asc("A") + 1) + Asc("A"))
    End Function

    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Collection runs whether or not the release threw.
            GC.Collect()
        End Try
    End Sub

End Class
