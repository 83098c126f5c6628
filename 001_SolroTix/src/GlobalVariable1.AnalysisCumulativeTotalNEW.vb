' Computes a running total over one chosen column of query results and pastes the result into a
' new Excel worksheet. Cumulative_Total builds a SELECT over the chosen display fields and ensures
' gReFirstFld is included; AnalysisCumulativeTotalNEW runs a SELECT * query against the same
' shared tabname, gReActualcond and gReintFld values. Both set GFName to "CumulativeTotal". Option
' Compare Text makes the "=" name comparisons below case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class GlobalVariable1

#Region "Cumulative Total New (21)"
    Public Shared Function AnalysisCumulativeTotalNEW() As String
        Dim sql As String
        sql = "select * from [" & tabname & "]" & gReActualcond & " " & gReintFld
        GFName = "CumulativeTotal"
        Try
            Dim dt As New DataTable()
            Dim c As Integer
            c = 0

            Dim data As New DataTable()

            Dim objConn As OleDbConnection
            If gREeCAATDemo = True Then
                objConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                ' Reads through the ACE provider from the workbook path held in s, with the first
                ' row taken as column headers.
                objConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
            End If

            objConn.Open()
            Dim da As New OleDbDataAdapter(sql, objConn)
            Dim ds As New DataSet
            da.Fill(ds, "MyTable")

            ' Because data was just created, the Merge branch runs and copies the query's columns
            ' and rows into it.
            If IsNothing(data) Then
                data = ds.Tables(0)
            Else
                data.Merge(ds.Tables(0))
            End If


            'Create dt Datatable
            c = 0

            For c = 0 To data.Columns.Count - 1
                dt.Columns.Add(data.Columns(c).ColumnName)
            Next

            dt.Columns.Add("RunningTotal")

            Dim d, e As Integer
            d = 0
            e = 0


            For d = 0 To data.Rows.Count - 1
                dt.Rows.Add()
                For c = 0 To data.Columns.Count - 1
                    ' Every value is stored as text, since dt's columns were added without a type.
                    dt.Rows(e)(c) = data.Rows(d)(c).ToString
                Next
                e = e + 1
            Next

            Dim ai As Integer
            ai = 0

            For d = 0 To dt.Columns.Count - 1
                If dt.Columns(d).ColumnName = "RunningTotal" Then
                    ai = d
                End If
            Next

            For d = 0 To data.Columns.Count - 1
                If gReFirstFld = dt.Columns(d).ColumnName Then
                    ' The first running total is the first row's raw text; each later row adds Val
                    ' of its own value to the previous total. For example, values 5, 3, 2 give 5,
                    ' 8, 10, and text Val cannot parse counts as 0. With no rows, this index
                    ' throws, the outer Catch takes over, and no sheet is added.
                    dt.Rows(0)(ai) = data.Rows(0)(d).ToString

                    For bi = 1 To data.Rows.Count - 1
                        dt.Rows(bi)(ai) = Val(data.Rows(bi)(d).ToString) + Val(dt.Rows(bi - 1)(ai).ToString)
                    Next

                    ' Only the first column whose name matches gReFirstFld is totalled.
                    Exit For
                End If
            Next

            ' Adding the sheet makes it active, and the ActiveSheet calls below rely on that.
            Dim obj = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            Dim sht As String
            sht = GFName & CountValue(GFName)

            ' If renaming fails, the error is ignored and the sheet keeps Excel's default name.
            Try
                Dim SheetN As String = ListOfSheetNames(sht)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetN


            Catch

            End Try

            Dim header As String, rows As String
            header = String.Empty
            rows = String.Empty

            For Each dc As DataColumn In dt.Columns
                If String.IsNullOrEmpty(rows) = False Then
                    rows = rows & vbTab
                End If

                rows = rows & dc.ColumnName
            Next
            header = header & rows & vbNewLine

            ' Each row becomes one tab-separated line, so the paste spreads the values across
            ' cells under the header line.
            For Each dr As DataRow In dt.Rows
                rows = String.Empty

                For Each dc As DataColumn In dt.Columns
                    If String.IsNullOrEmpty(rows) = False Then
                        rows = rows & vbTab
                    End If

                    rows = rows + dr(dc.ColumnName)

                Next

                header = header & rows & vbNewLine

            Next


            Clipboard.SetText(header)

            Globals.ThisAddIn.Application.ActiveSheet.select()
            Globals.ThisAddIn.Application.ActiveSheet.paste()
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        Catch ex As Exception

        End Try
        ' Returns "0" whether the analysis finished or an exception was swallowed.
        Return 0
    End Function

    Public Shared Function Cumulative_Total() As String
        Dim sql, srtFildAPP As String
        srtFildAPP = Nothing

        For i As Integer = 0 To gRESelFld_ToDis.Count - 1
            srtFildAPP += "[" & gRESelFld_ToDis(i).ToString & "],"
        Next

        ' "[A],[B]," becomes "[A],[B]". If gRESelFld_ToDis is empty, srtFildAPP stays Nothing
        ' here.
        srtFildAPP = srtFildAPP.TrimEnd(",")

        ' Contains is a case-sensitive substring test. When it fails, gReFirstFld is appended
        ' unbracketed, so the running-total column is still selected.
        If srtFildAPP.Contains(gReFirstFld) Then
            sql = "select " & srtFildAPP & " from [" + tabname + "]" & gReActualcond & " " & gReintFld
        Else
            sql = "select " & srtFildAPP & "," & gReFirstFld & " from [" + tabname + "]" & gReActualcond & " " & gReintFld
        End If
        GFName = "CumulativeTotal"

        Return sql
    End Function
#End Region
End Class
