Option Compare Text
Option Explicit On

Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Globalization
Imports System.Math
Imports System.Drawing.Color
Imports Microsoft.Office.Interop
Imports WINCER_GRD

Imports WINCER_Tab
Imports WINCER_PF

Imports Microsoft.Office.Tools
Imports Microsoft.VisualStudio.Tools.Applications.Runtime

Imports itextsharp.text.pdf

Imports WINCER_HTMLTextEditor

Partial Public Class GlobalVariable1


#Region "Global variable Declarations"



#End Region

#Region "split"
    Public Shared Sub CallSplit_Sheet_By_Group_Function(ByVal WBName As String)

        STartProgressBar()
        gReActualcond = Nothing

        Try
            Dim sqlstr As Object
            Dim itemlist As New ArrayList
            Dim Parameter As String

            Parameter = gReGroupBy

            Using strConn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

            strConn.Open()

            If gReActualcond = Nothing Then
                If gCFTopLastOptions = "Ascending" Then
                    sqlstr = "select distinct [" & Parameter & "] from [" & tabname & "] order by [" & Parameter & "] Asc"
                Else
                    sqlstr = "select distinct [" & Parameter & "] from [" & tabname & "] order by [" & Parameter & "] Desc"
                End If
            Else
                If gCFTopLastOptions = "Ascending" Then
                    sqlstr = "select distinct [" & Parameter & "] from [" & tabname & "] where " & gReCondtoDisp & " order by [" & Parameter & "] Asc"
                Else
                    sqlstr = "select distinct [" & Parameter & "] from [" & tabname & "] where " & gReCondtoDisp & " order by [" & Parameter & "] Desc"
                End If
            End If


            Dim myCmmd As New OleDbCommand(sqlstr, strConn)

            myCmmd.CommandType = CommandType.Text
            Dim ReDR As OleDbDataReader


            ReDR = myCmmd.ExecuteReader
            While ReDR.Read
                itemlist.Add(ReDR(0).ToString)
            End While
            strConn.Close()
            End Using

            Dim higherfld As String = CompPriFlds(Parameter)

            Dim temp As Integer = 1
            Dim newname As String = "Split_Sheet1"
            Dim gTVVar As String = s.Replace(WBName, "")
            Dim tblName As String = tabname
            Dim dbPath As String = s

            Dim _ArrLoop As Integer = Round(itemlist.Count / 255)
            Dim _ArrayList As ArrayList = New ArrayList

            _ArrayList.Add(0)
            For n As Integer = 1 To _ArrLoop
                _ArrayList.Add(n * 255)
            Next

            Dim list2 As ArrayList = New ArrayList
            Dim tempp As Integer = 0
            For k As Integer = 0 To itemlist.Count - 1

                If k <> 0 Then
                    If k = itemlist.Count - 1 And Not _ArrayList.Contains(k) Then
                        tempp = 1

                    End If
                    If _ArrayList.Contains(k) Then
                        IndexSheet_SplitSheet()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                        CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook).Close()
                    End If

                End If

                If _ArrayList.Contains(k) = True Then
                    Globals.ThisAddIn.Application.Workbooks.Add(Excel.XlWBATemplate.xlWBATWorksheet)

                    Do While System.IO.File.Exists(gTVVar & "" & newname & ".xls") = True
                        Dim oldvalue As String
                        oldvalue = newname.Substring(newname.Length - 1)
                        If IsNumeric(oldvalue) Then
                            newname = newname.Substring(0, newname.Length - 1)

                            newname = newname & (CInt(oldvalue) + 1)


                        Else
                            newname = newname & temp.ToString()

                        End If
                        temp = temp + 1
                    Loop

                    Try

                        CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook).SaveAs(gTVVar & "" & newname & ".xls", Excel.XlFileFormat.xlWorkbookNormal)
                        list2.Add(gTVVar & "" & newname & ".xls")
                    Catch errExcel As Exception
                        Throw
                    End Try

                End If

                If higherfld = "text" Then
                    If CStr(itemlist(k)) = "" Then
                        sqlstr = "Select * from [" & tblName & "] where IsNull([" & Parameter & "]) " & gReActualcond & Nothing & ""
                    Else
                        sqlstr = "Select * from [" & tblName & "] where [" & Parameter & "]= '" & Replace(itemlist(k).ToString, "'", "''") & "' " & gReActualcond & " "
                    End If
                ElseIf higherfld = "Number" Then
                    If CStr(itemlist(k)) = "" Then
                        sqlstr = "Select * from [" & tblName & "] where IsNull([" & Parameter & "]) " & gReActualcond & " "
                    Else
                        sqlstr = "Select * from [" & tblName & "] where [" & Parameter & "]= " & NumberLiteral(itemlist(k).ToString) & " " & gReActualcond & " "
                    End If
                Else
                    Dim tempdate As Object = itemlist(k)
                    If CStr(itemlist(k)) = "" Then
                        sqlstr = "Select * from [" & tblName & "] where IsNull(" & Parameter & ") " & gReActualcond & Nothing & ""
                    Else
                        sqlstr = "Select * from [" & tblName & "] where " & Parameter & "=format('" & Replace(itemlist(k).ToString, "'", "''") & "','mm/dd/yyyy') " & gReActualcond & ""
                    End If
                End If

                GFName = "SplitSheetByGroup"

                Dim rs As ADODB.Recordset
                rs = GetContentFromDB123Jet(dbPath, sqlstr)

                Try
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                Catch ex As Exception

                End Try
                If CStr(itemlist(k)) = Nothing Or Len(Trim(itemlist(k).ToString)) = 0 Then
                    Dim Data1 As String = "Blank"
                    Dim Data As String = Data1
                    Do Until 1 <> 1

                        Try
                            Data = ListOfSheetNames(Data)
                            Globals.ThisAddIn.Application.ActiveSheet.Name = Data

                            Exit Do
                        Catch : Data = ListOfSheetNames(Data) : End Try
                    Loop
                Else

                    Dim data2 As String
                    If higherfld = "text" Or higherfld = "Number" Then
                        data2 = itemlist(k).ToString
                    Else

                        Dim dateFromDate As String = itemlist(k).ToString
                        Dim dateDate As Date = CDate(dateFromDate)
                        data2 = dateDate
                        data2 = data2.Replace("/", "-")
                    End If


                    data2 = Trim(data2)
                    If Len(data2) >= 32 Then
                        data2 = data2.Remove(31)
                    End If


                    Do Until 1 <> 1
                        Try
                            data2 = ListOfSheetNames(data2)
                            Globals.ThisAddIn.Application.ActiveSheet.Name = data2

                            Exit Do
                        Catch : data2 = ListOfSheetNames(data2) : End Try
                    Loop


                End If


                NewSheet(rs)

            Next

            If itemlist.Count > 0 Then
                IndexSheet_SplitSheet()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook).Close()
            End If

            Try
                IndexWorkbook_SplitSheet(gTVVar, list2, WBName)
            Catch errindex As Exception
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        End Try
        EndProgressBar()
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

    End Sub

    Private Shared Function NumberLiteral(ByVal value As String) As String
        Dim number As Double
        If Double.TryParse(value, NumberStyles.Any, CultureInfo.CurrentCulture, number) Then
            Return number.ToString("R", CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(value, "'", "''") & "'"
    End Function

#End Region


End Class
