Option Compare Text
Imports System.Data.OleDb
Imports System.Web.UI
Imports stdole
Imports WINCER_GRD
Imports Microsoft.Win32
Imports Microsoft.Win32.TaskScheduler
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Data.Odbc
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports ExpandableGridView

Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports Microsoft.VisualStudio.Tools.Applications.Runtime
Imports Microsoft.VisualBasic.FileIO.TextFieldParser
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Cryptography
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Partial Public Class GlobalVariable1


    'TAGS




    'First
    Public Shared Sub eCAAT_TagNavigationFirst()
        Dim cnt As Integer
        Dim i As Integer
        Dim j As Integer
        Try
            i = 0
            cnt = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count

            If UCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cnt).value.ToString) = "TAG" Then

                For j = 2 To Globals.ThisAddIn.Application.ActiveSheet.usedrange.Rows.count
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(j, cnt).value = "+" Then
                        Globals.ThisAddIn.Application.Cells(j, cnt).Entirerow.select()

                        i = j
                        Exit For
                    End If
                Next
            Else
                Exit Sub
            End If

        Catch ex As Exception

        End Try

    End Sub

    'Next
    Public Shared Sub eCAAT_TagNavigationNext()
        Dim cnt As Integer
        Dim i As Integer
        Dim j As Integer
        Try
            i = 0
            cnt = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count

            i = Globals.ThisAddIn.Application.ActiveCell.Row
            i = i + 1
            If i > 1 Then
                If UCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cnt).value.ToString) = "TAG" Then
                    For j = i To Globals.ThisAddIn.Application.ActiveSheet.usedrange.Rows.count
                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(j, cnt).value = "+" Then
                            Globals.ThisAddIn.Application.Cells(j, cnt).Entirerow.select()
                            i = j
                            Exit For
                        End If
                    Next
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    'Previous
    Public Shared Sub eCAAT_TagNavigationPrevious()
        Try
            Dim i As Integer = 0
            Dim cnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count
            i = Globals.ThisAddIn.Application.ActiveCell.Row
            If i <= 1 Then MsgBox("This is the first row which has been taged") : Exit Sub
            i = i - 1
            If UCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cnt).value.ToString) = "TAG" Then
                While i >= 2
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cnt).value = "+" Then
                        Globals.ThisAddIn.Application.Cells(i, cnt).Entirerow.select()
                        Exit While
                    End If
                    i = i - 1
                End While
            Else
                Exit Sub
            End If
        Catch ex As Exception

        End Try

    End Sub

    'Last
    Public Shared Sub eCAAT_TagNavigationLast()
        Try
            Dim i As Integer = 0
            Dim cnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count
            Dim ln As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Rows.count

            If UCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cnt).value.ToString) = "TAG" Then
                While ln >= 2
                    For j = i To Globals.ThisAddIn.Application.ActiveSheet.usedrange.Rows.count
                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(ln, cnt).value = "+" Then
                            Globals.ThisAddIn.Application.Cells(ln, cnt).entirerow.select()

                            GoTo p
                        End If
                    Next
                    ln = ln - 1
                End While
            Else
                Exit Sub
            End If
p:
        Catch ex As Exception

        End Try

    End Sub

    'Shortcut keys for workbook/worksheet
    Public Shared Sub ToFirstSheet()
        Try
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(1).Select()
        Catch ex As Exception
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1).Select()
        End Try
    End Sub
    Public Shared Sub ToLastSheet()
        Dim x As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
        Try
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(x).Select()
        Catch ex As Exception
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(x).Select()
        End Try

    End Sub

    Public Shared Sub LoadStatistics()
        Try
            Dim RegLocation As String = "MicrosoftWave3XL" + "\\" + "JavaVM"
            Dim parentKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
            Dim regkey As RegistryKey = parentKey.CreateSubKey(RegLocation)
            parentKey.Close()
            Dim PrevPath As String = Nothing
            PrevPath = regkey.GetValue("gReNAvgPos", "")

            If PrevPath = Nothing Then
                regkey.SetValue("gReNAvgPos", "1")
                regkey.SetValue("gReNAvgNeg", "1")
                regkey.SetValue("gReNSumNeg", "1")
                regkey.SetValue("gReNNegNo", "0")
                regkey.SetValue("gReNPosNo", "0")
                regkey.SetValue("gReNZeroNo", "0")
                regkey.SetValue("gReNNUllNo", "1")
                regkey.SetValue("gReNSumAll", "1")
                regkey.SetValue("gReNTot", "0")
                regkey.SetValue("gReNMinVal", "1")
                regkey.SetValue("gReNMaxVal", "1")
                regkey.SetValue("gReNAbs", "0")
                regkey.SetValue("gReNNetVal", "0")
                regkey.SetValue("gReNRange", "0")
                regkey.SetValue("gReNVari", "0")


                regkey.SetValue("gReDPM1", "0")
                regkey.SetValue("gReDPM2", "0")
                regkey.SetValue("gReDPM3", "0")
                regkey.SetValue("gReDPM4", "1")
                regkey.SetValue("gReDPM5", "0")
                regkey.SetValue("gReDPM6", "0")
                regkey.SetValue("gReDPM7", "0")
                regkey.SetValue("gReDPM8", "0")
                regkey.SetValue("gReDPM9", "0")
                regkey.SetValue("gReDPM10", "1")
                regkey.SetValue("gReDPM11", "0")
                regkey.SetValue("gReDPM12", "0")

                regkey.SetValue("gReDTot", "1")
                regkey.SetValue("gReDNlNo", "1")
                regkey.SetValue("gReDLatD", "1")
                regkey.SetValue("gReDEarD", "1")

                regkey.SetValue("gReDPW1", "1")
                regkey.SetValue("gReDPW2", "1")
                regkey.SetValue("gReDPW3", "1")
                regkey.SetValue("gReDPW4", "1")
                regkey.SetValue("gReDPW5", "1")
                regkey.SetValue("gReDPW6", "0")
                regkey.SetValue("gReDPW7", "0")

                regkey.SetValue("gReCTot", "1")
                regkey.SetValue("gReCSVal", "1")
                regkey.SetValue("gReCEVal", "1")
                regkey.SetValue("gReCNUllNo", "1")

                regkey.SetValue("gReCStartA", "0")
                regkey.SetValue("gReCStartB", "0")
                regkey.SetValue("gReCStartC", "0")
                regkey.SetValue("gReCStartD", "0")
                regkey.SetValue("gReCStartE", "0")
                regkey.SetValue("gReCStartF", "0")
                regkey.SetValue("gReCStartG", "0")
                regkey.SetValue("gReCStartH", "0")
                regkey.SetValue("gReCStartI", "0")
                regkey.SetValue("gReCStartJ", "0")
                regkey.SetValue("gReCStartK", "0")
                regkey.SetValue("gReCStartL", "0")
                regkey.SetValue("gReCStartM", "0")
                regkey.SetValue("gReCStartN", "0")
                regkey.SetValue("gReCStartO", "0")
                regkey.SetValue("gReCStartP", "0")
                regkey.SetValue("gReCStartQ", "0")
                regkey.SetValue("gReCStartR", "0")
                regkey.SetValue("gReCStartS", "0")
                regkey.SetValue("gReCStartT", "0")
                regkey.SetValue("gReCStartU", "0")
                regkey.SetValue("gReCStartV", "0")
                regkey.SetValue("gReCStartW", "0")
                regkey.SetValue("gReCStartX", "0")
                regkey.SetValue("gReCStartY", "0")
                regkey.SetValue("gReCStartZ", "0")
            End If
            regkey.Close()
        Catch ex As Exception

        End Try

    End Sub


    Public Shared Function IdentifySameSimilarity()
        Dim SSD_FullQueryStr As String = Nothing
        If SSD_DetailsStatus = "Details" Then
            SSD_FullQueryStr = gREQryStr
        Else 'Total
            SSD_FullQueryStr = "Select " + SSD_DisplayFlds + ",a.[" + gReSecFld + "] FROM [" + tabname + "] as a where" _
                + " [ClassifyOn_" + SSD_CommonName + "] In" _
                + " (Select [ClassifyOn_" + SSD_CommonName + "] FROM [" + tabname + "] as Tmp" _
                + "  Group By [ClassifyOn_" + SSD_CommonName + "]" _
                + " HAVING Count(*)>1 AND [ClassifyOn_" + SSD_CommonName + "]=a.[ClassifyOn_" + SSD_CommonName + "] )" _
                + " ORDER BY [ClassifyOn_" + SSD_CommonName + "]"

        End If

        Return SSD_FullQueryStr.ToString

    End Function

    Public Shared Function IdentifyDuplicatesRowValues() As String
        Dim ADVF_FullQuery As String = Nothing

        Try
            ADVF_FullQuery = "Select " + gReIncrVal + "  FROM  [" + tabname + "] where " + gReCondtoDisp + " "

        Catch ex As Exception

        End Try
        Return ADVF_FullQuery.ToString
    End Function


    Public Shared Sub eCAAT_UpdateMostUsedFunctions(ByVal Function_Name As String)

        Dim Conn As New OleDbConnection(GlobalVariable1.GetConnectionStringAudit)
        Dim Command As OleDbCommand
        Dim DtReader As OleDbDataReader
        Dim Query As String = Nothing
        Dim Occurance As Integer = 0
        Try
            Conn.Open()
            'eCAAT
            If Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True Then
                Query = "Select [NoOfOccurance] +1 from [eCAAT_MostUsedFunctions] where [Function_Name]=? and Plan = 'eCAAT'"
            End If

            Command = New OleDbCommand(Query, Conn)
            Command.Parameters.AddWithValue("@Function_Name", If(Function_Name, String.Empty))
            DtReader = Command.ExecuteReader
            While DtReader.Read


                Occurance = DtReader(0)
            End While
            DtReader.Close()
            Command.Cancel()

            'eCAAT
            If Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True Then
                Query = "Update [eCAAT_MostUsedFunctions] Set [NoOfOccurance]=" & Occurance & ", [LastUsed]='" & Date.Now & "' where [Function_Name]=? and Plan = 'eCAAT'"
            End If

            Command = New OleDbCommand(Query, Conn)
            Command.Parameters.AddWithValue("@Function_Name", If(Function_Name, String.Empty))
            Command.ExecuteNonQuery()
            Conn.Close()

        Catch ex As Exception

        Finally
            Conn.Dispose()
        End Try

    End Sub

    Public Shared Function GetCommentsImportExcel(ByVal SavePath As String, ByVal row As Integer, ByVal col As Integer) As String

        Try
            Dim xlWorkSheet1 As Excel.Worksheet
            Static oXlBook1 As Excel.Workbook
            Static oXlApp1 As Excel.Application
            Dim comment As Object
            oXlApp1 = New Excel.Application
            oXlBook1 = oXlApp1.Workbooks.Open(SavePath, Type.Missing, True)
            xlWorkSheet1 = oXlBook1.Worksheets(1)

            Try
                comment = xlWorkSheet1.Cells(row, col).Comment.Text.ToString()
            Finally
                Releaseobject(xlWorkSheet1)
                oXlBook1.Close()
                oXlApp1.Quit()
                Releaseobject(oXlApp1)
            End Try

            Return comment.ToString

        Catch ex As Exception
        End Try
        Return ""
    End Function
End Class
