' Helpers for the result form: one converts a 1-based column number into spreadsheet-style column
' letters, and the other releases a COM object and then forces garbage collection.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports WINCER_Tab.CustomTabControl
Imports System.Runtime.CompilerServices
Imports ExpandableGridView
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports System.Net.WebRequestMethods
Imports WINCER_PF
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Newtonsoft.Json
Imports System.Net.Http
Imports WINCER_GRD
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "일반"
    Private Function ConvertToLetter(ByVal num As Integer) As String
        num -= 1
        Dim a1 As Integer
        Dim a2 As Integer

        ' After the shift, valid input is 0 to 701, which covers columns A through ZZ; zero,
        ' negatives and larger numbers return "-".
        If num < 0 Or num >= 26 + 26 * 26 Then
            Return "-"
        ElseIf num < 26 Then
            Return Chr(num + 65)
        Else
            ' For 28, num is 27, so a1 = 1 gives "A" and a2 = 1 gives "B", producing "AB"; 702
            ' produces "ZZ".
            a1 = num \ 26
            a2 = num Mod 26
            Return Chr(a1 + 64) & Chr(a2 + 65)
        End If
    End Function
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' This runs whether or not the release threw, so a collection is requested on every
            ' call.
            GC.Collect()
        End Try
    End Sub

#End Region
End Class
