Option Compare Text
Imports System.Data
Imports System.Data.SqlClient
Imports System
Imports WINCER_Tab.CustomTabControl
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.html.simpleparser
Imports iTextSharp.text.xml
Imports ExpandableGridView
Imports WINCER_GRD
Imports System.Windows.Forms
Imports AxWINCER_PFLib
Imports System.Net.Mail
Imports System.Media
Imports Wincer_HtmlTextEditor.Wincer_HtmlTextEditor
Imports System.Math
Imports System.Web.Compilation
Imports System.Net.WebRequestMethods
Imports System.Security.Claims
Imports System.CodeDom.Compiler
Imports System.Web.UI
Imports SolroTix.GlobalVariable1
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Management
Imports Microsoft.Office.Interop.Excel.XlPageOrientation
Imports Microsoft.Office.Interop.Excel.XlPageSize
Imports Wincer_HtmlTextEditor
Imports Microsoft.Office.Interop.Word
Imports Microsoft.VisualBasic.Logging
Partial Public Class FrmResultForm
    Inherits System.Windows.Forms.Form

    Private Function DrilDown() As String
        Dim Qry As String = vbNullString
        selRowNum = DataGridView1.CurrentCell.RowIndex
        AddGroupByClauseForDrillDown()
        gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1, vbTextCompare)
        Dim RowCount As Integer
        If GFName = "Classify" Then

            CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
            If CelValue.ToString = Nothing Then
                Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
            Else
                Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & "='" & QuoteLiteral(CelValue) & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & gDGVcurrentValueGroupBy & ""
            End If
        ElseIf GFName = "SNumeric" Then
            CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
            CelValue = CelValue.trim
            Dim tmqry
            If LCase(CelValue) = LCase("Lower Bound") Then

                If gReGroupBy = Nothing Then
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                End If
            ElseIf CelValue = "Upper Bound" Then
                Dim Ubnd As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " > " & gmax & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " > " & gmax & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "" & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""


                End If

            Else
                CelValue = CelValue.Replace("=", Nothing)
                tmqry = CelValue.Split(">")
                CelValue = tmqry(1)

                tmqry = CelValue.Split("t")
                Dim strt = tmqry(0)
                CelValue = tmqry(1)

                tmqry = CelValue.Split("<")
                Dim ed = tmqry(1)
                If gReGroupBy = Nothing Then
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " >= " & strt & " and " & gReFirstFld & " <=" & ed & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " >= " & strt & " and " & gReFirstFld & " <=" & ed & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "" & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""


                End If

            End If


        ElseIf GFName = "SCharacter" Then
            CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
            If CelValue = "Lower Bound" Then
                If gReGroupBy = Nothing Then
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                End If
            Else
                Dim gStr1 As String = CelValue.Substring(CelValue.Length - 1)
                Dim gStr2 As String = QuoteLiteral(LCase(gStr1))
                Dim gstr3 As String = QuoteLiteral(UCase(gStr1))
                If gReGroupBy = Nothing Then
                    Qry = "Select * from [" & tabname & "] WHERE (left(" & gReFirstFld & ",1)='" & gStr2 & "' or left(" & gReFirstFld & ",1)='" & gstr3 & "') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    Qry = "Select * from [" & tabname & "] WHERE (left(" & gReFirstFld & ",1)='" & gStr2 & "' or left(" & gReFirstFld & ",1)='" & gstr3 & "') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                End If
            End If
        ElseIf GFName = "SDate" Then
            CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
            If CelValue = "Lower Bound" Then
                If gReGroupBy = Nothing Then
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                End If
            ElseIf CelValue = "Upper Bound" Then
                Dim Ubnd As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " > CDate('" & gmax & "') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " > CDate('" & gmax & "') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "" & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""

                End If
            ElseIf CelValue = "Blanks" Then
                Dim Ubnd As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is null " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                Else
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is null " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "" & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                End If
            Else
                Dim tmqry
                CelValue = CelValue.Replace("=", Nothing)
                tmqry = CelValue.Split(">")
                CelValue = tmqry(1)


                tmqry = CelValue.Split("-")
                Dim strt = QuoteLiteral(tmqry(0))
                CelValue = tmqry(1)


                tmqry = CelValue.Split("<")
                Dim ed = QuoteLiteral(tmqry(1))
                If gReGroupBy = Nothing Then
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " >= CDate('" & strt & "') and " & gReFirstFld & " <= CDate('" & ed & "') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " >= CDate('" & strt & "') and " & gReFirstFld & " <= CDate('" & ed & "')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""

                End If

            End If
        ElseIf GFName = "Ageing" Then

            '-------------Searches item that has upperbound
            CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
            If CelValue.Contains("Lower Bound ") Then
                CelValue = CelValue

            ElseIf CelValue.Contains("Upper Bound ") Then
                CelValue = CelValue
            Else
                Dim ArrSplt() As String
                If CelValue.Contains(">") Then

                    ArrSplt = CelValue.Split(">")
                    CelValue = ArrSplt(1)
                ElseIf CelValue.Contains("<") Then
                    ArrSplt = CelValue.Split("<")
                    CelValue = ArrSplt(0)

                End If

            End If
            AddGroupByClauseForDrillDown()
            If CelValue.Contains("Lower Bound ") Then

                Dim strtDt
                strtDt = CelValue.Split("<")
                CelValue = strtDt(1)
                If gReGroupBy = Nothing Then
                    Qry = "Select * from [" & tabname & "] WHERE DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & CelValue & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "

                Else
                    Qry = "Select * from [" & tabname & "] WHERE DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & CelValue & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""

                End If
            ElseIf CelValue.Contains("Upper Bound") Then
                Dim tmp1 = CelValue.Split(">=")
                CelValue = tmp1(1)
                Dim Ubnd As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    Qry = "Select * from [" & tabname & "] WHERE DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >" & CelValue & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    Qry = "Select * from [" & tabname & "] WHERE (DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >" & CelValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""

                End If
            ElseIf CelValue = "Blanks" Then
                Dim Ubnd As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is null " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                Else
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is null " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                End If
            Else
                CelValue = CelValue.Replace("=", Nothing)
                Dim strtDt1
                Dim strtDt2
                Dim tmp
                tmp = CelValue.Split("<")
                CelValue = tmp(0).Replace("and", "")
                strtDt1 = tmp(0).Replace("and", "")
                strtDt2 = tmp(1)

                If gReGroupBy = Nothing Then

                    Qry = "Select * from [" & tabname & "] WHERE DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & strtDt1 & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & strtDt2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "

                Else
                    Qry = "Select * from [" & tabname & "] WHERE DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & strtDt1 & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & strtDt2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""

                End If
            End If
        ElseIf GFName = "MIS" Then
            Select Case gReIncrVal
                Case "Month"
                    CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
                    Dim CelValue2 = DataGridView1.Rows(selRowNum).Cells(1).Value
                    If gReGroupBy = Nothing Then
                        Qry = "Select * from [" & tabname & "] WHERE format(dateadd('m', 0," & gReFirstFld & "),'mmm')='" & QuoteLiteral(CelValue) & "' and datepart('yyyy',dateadd('m', 0," & gReFirstFld & "))='" & QuoteLiteral(CelValue2) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    Else

                        Qry = "Select * from [" & tabname & "] WHERE format(dateadd('m', 0," & gReFirstFld & "),'mmm')='" & QuoteLiteral(CelValue) & "' and datepart('yyyy',dateadd('m', 0," & gReFirstFld & "))='" & QuoteLiteral(CelValue2) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                    End If
                Case "Day"
                    CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
                    If gReGroupBy = Nothing Then


                        Qry = "Select * from [" & tabname & "] WHERE format(" & gReFirstFld & ",'mm/dd/yyyy') = '" & QuoteLiteral(CelValue) & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    Else

                        Qry = "Select * from [" & tabname & "] WHERE format(" & gReFirstFld & ",'mm/dd/yyyy') = '" & QuoteLiteral(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                    End If
                Case "Year"
                    CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
                    If gReGroupBy = Nothing Then
                        Qry = "Select * from [" & tabname & "] WHERE datepart('yyyy',dateadd('yyyy',0," & gReFirstFld & " )) = '" & QuoteLiteral(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    Else
                        Qry = "Select * from [" & tabname & "] WHERE datepart('yyyy',dateadd('yyyy',0," & gReFirstFld & " )) = '" & QuoteLiteral(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                    End If
                Case "Quarter"
                    CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
                    Dim CelValue2 = DataGridView1.Rows(selRowNum).Cells(1).Value
                    If gReGroupBy = Nothing Then
                        Qry = "Select * from [" & tabname & "] WHERE ('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='" & QuoteLiteral(CelValue) & "'  and datepart('yyyy',dateadd('q',0," & gReFirstFld & ")) = '" & QuoteLiteral(CelValue2) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    Else
                        Qry = "Select * from [" & tabname & "] WHERE ('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='" & QuoteLiteral(CelValue) & "'  and datepart('yyyy',dateadd('q',0," & gReFirstFld & ")) = '" & QuoteLiteral(CelValue2) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                    End If
            End Select
        ElseIf GFName = "QuickSummarise" Then
            CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
            If CelValue.ToString = Nothing Then
                Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
            ElseIf CompPriFlds(gReFirstFld.ToString) = "text" Then
                Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & "='" & QuoteLiteral(CelValue) & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & gDGVcurrentValueGroupBy & ""
            Else
                Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & "=" & CelValue & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & gDGVcurrentValueGroupBy & ""

            End If

        ElseIf GFName = "KeySummarise" Then
            CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
            Dim FValue As String = Nothing
            Dim CPType As String = Nothing
            CPType = CompPriFlds(gReFirstFld.ToString)
            If CPType = "text" Then
                If CelValue.ToString Is Nothing Then
                    FValue = 1
                Else
                    FValue = "'" & QuoteLiteral(CelValue) & "'"
                End If
            ElseIf CPType = "Date" Then
                If CelValue.ToString Is Nothing Then
                    FValue = Nothing
                Else
                    FValue = "CDate('" & QuoteLiteral(CelValue) & "')"
                End If
            Else
                If CelValue.ToString Is Nothing Then
                    FValue = Nothing
                Else
                    FValue = CelValue
                End If
            End If

            If CelValue.ToString = Nothing Then
                Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
            Else
                Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & "=" & FValue & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & gDGVcurrentValueGroupBy & ""
            End If

        ElseIf GFName = "Count" Then
            If gReGroupBy = Nothing Then
                Qry = "Select * from [" & tabname & "] " & gReActualcond & ""

            Else
                If gReActualcond = Nothing Then
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart(" ")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("a")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("n")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("d")
                    Qry = "Select * from [" & tabname & "]  WHERE " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare)
                Else
                    Qry = "Select * from [" & tabname & "] " & gReActualcond & "  " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare)

                End If
            End If
        ElseIf GFName = "Total" Then
            If gReGroupBy = Nothing Then
                Qry = "Select * from [" & tabname & "] " & gReActualcond & " "

            Else
                If gReActualcond = Nothing Then
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart(" ")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("a")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("n")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("d")
                    Qry = "Select * from [" & tabname & "]  WHERE " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare)
                Else
                    Qry = "Select * from [" & tabname & "] " & gReActualcond & "  " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare)

                End If
            End If
        ElseIf GFName = "SummariseDuplicates" Then
            Dim FVal1 As String = Nothing
            Dim FVal2 As String = Nothing
            For colCount As Integer = 0 To DataGridView1.ColumnCount - 1
                Dim col As String = DataGridView1.Columns.Item(colCount).HeaderText
                If gReFirstFld.ToString = col.ToString Then
                    FVal1 = DataGridView1.Rows(selRowNum).Cells(colCount).Value
                End If
                If gReSecFld.ToString = col.ToString Then
                    FVal2 = DataGridView1.Rows(selRowNum).Cells(colCount).Value
                End If
            Next
            Dim CPType As String = Nothing
            Dim Fvalue1 As String = Nothing
            Dim FValue2 As String = Nothing
            CPType = CompPriFlds(gReFirstFld.ToString)
            If CPType = "text" Then
                Fvalue1 = "'" & QuoteLiteral(FVal1) & "'"
            ElseIf CPType = "Date" Then
                Fvalue1 = "CDate('" & QuoteLiteral(FVal1) & "')"
            Else
                Fvalue1 = FVal1
            End If
            CPType = CompPriFlds(gReSecFld.ToString)
            If CPType = "text" Then
                FValue2 = "'" & QuoteLiteral(FVal2) & "'"
            ElseIf CPType = "Date" Then
                FValue2 = "CDate('" & QuoteLiteral(FVal2) & "')"
            Else
                FValue2 = FVal2
            End If
            If gReGroupBy = Nothing Then
                Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & "=" & Fvalue1 & " and " & gReSecFld & "=" & FValue2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & ""
            Else
                If gReActualcond = Nothing Then
                    Qry = "Select * from [" & tabname & "]  WHERE " & gReFirstFld & "=" & Fvalue1 & " and " & gReSecFld & "=" & FValue2 & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                Else
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & "=" & Fvalue1 & " and " & gReSecFld & "=" & FValue2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                End If
            End If
        ElseIf GFName = "SummarizeDuplicatesSingle" Then
            Dim FVal1 As String = Nothing
            For colCount As Integer = 0 To DataGridView1.ColumnCount - 1
                Dim col As String = DataGridView1.Columns.Item(colCount).HeaderText
                If gReFirstFld.ToString = col.ToString Then
                    FVal1 = DataGridView1.Rows(selRowNum).Cells(colCount).Value
                    Exit For
                End If
            Next
            Dim CPType As String = Nothing
            Dim Fvalue1 As String = Nothing
            CPType = CompPriFlds(gReFirstFld.ToString)
            If CPType = "text" Then
                Fvalue1 = "'" & QuoteLiteral(FVal1) & "'"
            ElseIf CPType = "Date" Then
                Fvalue1 = "CDate('" & QuoteLiteral(FVal1) & "')"
            Else
                Fvalue1 = FVal1
            End If
            If gReGroupBy = Nothing Then
                Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & "=" & Fvalue1 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & ""
            Else
                If gReActualcond = Nothing Then
                    Qry = "Select * from [" & tabname & "]  WHERE " & gReFirstFld & "=" & Fvalue1 & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                Else
                    Qry = "Select * from [" & tabname & "] WHERE " & gReFirstFld & "=" & Fvalue1 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, vbTextCompare) & ""
                End If
            End If

        End If
        DrillDataSet.Clear()
        RowCount = 0
        Try
            DrillDataSet = FillDataset(Qry, CommandType.Text, Nothing)
            RowCount = DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception
            ' A query the provider rejects has been reported by FillDataset (ValidateQry False);
            ' any other failure is shown here. Either way no "no records" message follows.
            If ValidateQry Then MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
        If RowCount >= 1 Then
            Dim frm As New FrmDrillDownResult
            DrillQryString = Qry
            frm.ShowDialog()
            frm.Dispose()
        Else
            MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return 0
    End Function

    Private Shared Function QuoteLiteral(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

End Class
