' Lists the open Excel workbooks on a comparison form and counts duplicate groups in a worksheet
' or table through OLE DB. The load handler fills the workbook combo boxes from the running
' add-in's Excel application and stores the active workbook's full path, name, active sheet name
' and sheet index in shared fields. GetDuplicateIndexField_Cnt then uses that stored path as the
' data source unless the demo flag is set. Its queries are assembled from shared fields (tabname
' and the gRe* values), so the load handler and whoever sets those fields must run first.
Option Compare Text

Imports System.IO.StringReader
Imports System.Convert
Imports System.Math
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.xml
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Net.Mail
Imports System.data
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Text.RegularExpressions
Imports WINCER_PF.Common
Imports WINCER_PF.Common_SB
Imports WINCER_PF.Common_SB_ADO
Imports WINCER_PF.Common_SB_ADOX
Imports WINCER_PF.Common_NET_ADO
Imports WINCER_PF.Common_NET_ADOX


Partial Public Class Frm_CompareSheets_Changes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' QuickTip takes the text for the first of the three select-state flags that is true, and
    ''' falls back to "By Worksheets" when none is.
    ''' </summary>
    Private Sub Frm_CompareSheets_Changes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Worksheets"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "By Worksheets"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Compare Sheet"
        Else
            QuickTip = "By Worksheets"
        End If

        ' When Svr_sCAAT_Active is true, none of the controls or Excel fields are initialised.
        If Svr_sCAAT_Active = True Then
        Else
            Try
                RadioExcel.Checked = True
                BrowseBtn.Visible = False
                ComboWorkBookName1.Items.Clear()
                ComboWorkBookName2.Items.Clear()
                ComboSheetName1.Items.Clear()
                ComboSheetName2.Items.Clear()
                Stylize(Me)

                objExcel = Globals.ThisAddIn.Application
                ' The second combo lists every open workbook, while the first gets only the active
                ' one.
                For Each objWB As Object In Globals.ThisAddIn.Application.Workbooks
                    ComboWorkBookName2.Items.Add(objWB.name)
                Next
                ' s keeps the full path because GetDuplicateIndexField_Cnt passes it as the OLE DB
                ' Data Source.
                s = objExcel.ActiveWorkbook.FullName
                WBName = objExcel.ActiveWorkbook.Name
                objWorkBook = objExcel.ActiveWorkbook
                AVSheet = objExcel.ActiveSheet.Name
                AVSIndex = objExcel.ActiveSheet.index

                ComboWorkBookName1.Items.Add(WBName)

                ComboWorkBookName1.Focus()
                ComboWorkBookName2.Focus()

                ' Index 0 is valid for both combos once an active workbook exists. If
                ' ActiveWorkbook is Nothing, the lines above throw and the catch shows the message
                ' instead.
                ComboWorkBookName1.SelectedIndex = 0
                ComboWorkBookName2.SelectedIndex = 0
                Panel_Changed.Visible = False
                Panel_NotChanged.Visible = False

            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' When Svr_sCAAT_Active is true, nothing runs and the function returns the Integer default of
    ''' 0.
    ''' </summary>
    Private Function GetDuplicateIndexField_Cnt(ByVal FldList As ArrayList) As Integer
        If Svr_sCAAT_Active = True Then
        Else
            Dim Total_DupRecords As Integer = 0
            Try
                Dim strCnxnString As String
                ' The demo path reads an Access database. Otherwise the workbook at s is opened
                ' with HDR=YES, so its first row supplies the column names used in the queries.
                If gREeCAATDemo = True Then
                    strCnxnString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
                Else
                    strCnxnString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                End If
                Using objCn_Report As New OleDbConnection()
                objCn_Report.ConnectionString = strCnxnString
                objCn_Report.Open()

                Dim StrSqlQryCnt As String
                Dim ObjSqlCmd_Rec As OleDbCommand
                Dim objDR_rec As OleDbDataReader

                Dim recCnt As Integer
                ' The table's row count becomes the TOP limit of the grouping query, so for a
                ' 500-row table it reads "SELECT Top 500 …".
                StrSqlQryCnt = " SELECT COUNT(*) FROM [" & tabname & "] "

                ObjSqlCmd_Rec = New OleDbCommand(StrSqlQryCnt, objCn_Report)
                objDR_rec = ObjSqlCmd_Rec.ExecuteReader()
                While objDR_rec.Read
                    recCnt = objDR_rec(0)
                End While
                objDR_rec.Close()
                ObjSqlCmd_Rec.Cancel()

                StrSqlQryCnt = Nothing

                ' Without gReGroupBy, rows are grouped on gReFirstFld and gReMaxVal is inserted as
                ' the whole HAVING condition. With it, rows are grouped on gReGroupBy plus the
                ' gReMaxVal and gReSecFld columns, and a group is kept only when both counts
                ' exceed 1.
                If gReGroupBy = Nothing Then
                    StrSqlQryCnt = "SELECT Top " & recCnt & " " & gReFirstFld & ", Count(isnull(" & gReSecFld & ")) AS NumberOfDups  FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (" & gReMaxVal & ") order by  " & gReSecFld & " " & gReMinVal
                Else
                    StrSqlQryCnt = "SELECT Top " & recCnt & " " & gReMaxVal + "," & gReSecFld & ", Count(isnull(" & gReMaxVal & ")) AS NumberOfDups ," & gReGroupBy & " FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReGroupBy & ",[" & gReMaxVal & "], [" & gReSecFld & "] HAVING (Count(isnull(" & gReMaxVal & "))>1) AND (Count (isnull(" & gReSecFld & "))>1) order by  " & gReMaxVal & gReMinVal
                End If

                ObjSqlCmd_Rec = New OleDbCommand(StrSqlQryCnt, objCn_Report)
                objDR_rec = ObjSqlCmd_Rec.ExecuteReader()
                ' Each returned row is one group, so three duplicate groups give 3 whatever the
                ' rows per group.
                While objDR_rec.Read
                    Total_DupRecords = Total_DupRecords + 1
                End While
                objDR_rec.Close()
                ObjSqlCmd_Rec.Cancel()

                ' The Using block also disposes the connection when a query throws before this
                ' Close.
                objCn_Report.Close()
                End Using
            Catch ex As Exception
                Throw
            End Try
            ' Any failure is passed on to the caller instead of returning a partial count.
            Return Total_DupRecords
        End If
    End Function

End Class
