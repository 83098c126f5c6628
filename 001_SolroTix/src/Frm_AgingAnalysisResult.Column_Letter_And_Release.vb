' Helpers for Excel interop: converting a 1-based column number to its letter name, and releasing
' a COM object.
Imports WINCERDLL
Imports WINCER_GRD
Imports System.Runtime.InteropServices
Imports System.IO.File
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "General"

    Private Function ConvertToLetter(ByVal num As Integer) As String
        num = num - 1
        ' Only 1 to 702 map, that is "A" through "ZZ"; anything else yields "-".
        If num < 0 Or num >= 702 Then Return "-"

        If num < 26 Then
            Return Chr(num + 65)
        Else
            ' For 28: num is 27, 27\26=1 gives "A", 27 Mod 26=1 gives "B", so "AB".
            Return Chr(num \ 26 + 64) & Chr(num Mod 26 + 65)
        End If
    End Function


    Private Sub releaseObject1(ByVal obj As Object)
        Try
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub


#End Region


End Class
