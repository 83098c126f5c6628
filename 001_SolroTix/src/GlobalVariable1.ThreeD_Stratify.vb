Option Compare Text
Imports System.Data.OleDb
Imports WINCER_GRD
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class GlobalVariable1

    Public Shared Function ThreeD_NumericStratify() As String
        Dim passvalue As String
        Dim i As Integer
        passvalue = Nothing

        If gReGroupBy <> Nothing Then
            gReGroupBy = gReGroupBy.TrimEnd(",")
        End If

        Dim DispFlds, DispGrpFlds As String
        DispFlds = Nothing
        DispGrpFlds = Nothing

        If DisplayFlds = Nothing Then
            DispFlds = ""
        Else
            DispFlds = "," + DisplayFlds
        End If

        If DisplayGrpFlds = Nothing Then
            DispGrpFlds = ""
        Else
            DispGrpFlds = DisplayGrpFlds + ","
        End If

        For i = 0 To gLowerBound.Count - 1
            passvalue = passvalue & "" & "" & "SELECT " _
                                        & "'Strata " & CStr(i + 1) & " >=" & gLowerBound(i) & " To <=" & gUpperBound(i) & "' As Range, " _
                                        & "(iif(x.MonthOffset is null,"""",(format(dateadd('m', x.MonthOffset,0),'mmm'))) & "" "" & iif(x.MonthOffset is null,"""",(datepart('yyyy',dateadd('m', x.MonthOffset,0))))) as [Monthly], " & "" & gRePeriodType & "" & "" & "" & "" & gReComma & "" & "" & gReGroupByQry & "" & "" & DispFlds & "" & " FROM ( " & "" & " SELECT datediff('m',0, " & "" & gReFirstFld & "" & ") as MonthOffset, " & "" & gReSecFld & " " & "" & gReComma & "" & "" & gReGroupBy & "  " & " FROM [" & "" & tabname & "] " & gReActualcond & "" & " Where " & "" & gReSecFld & "" & " >=" & gLowerBound(i) & " AND " & "" & gReSecFld & "" & " <=" & gUpperBound(i) & ") x " & " GROUP BY " & DispGrpFlds & " MonthOffset " & "" & "" & gReComma & "" & "" & gReGroupBy & " Union All "
        Next

        passvalue = passvalue.TrimEnd(" ")
        passvalue = passvalue.TrimEnd("l")
        passvalue = passvalue.TrimEnd("l")
        passvalue = passvalue.TrimEnd("A")
        passvalue = passvalue.TrimEnd(" ")
        passvalue = passvalue.TrimEnd("n")
        passvalue = passvalue.TrimEnd("o")
        passvalue = passvalue.TrimEnd("i")
        passvalue = passvalue.TrimEnd("n")
        passvalue = passvalue.TrimEnd("U")
        DrilFileName = tabname
        GFName = "3D_NumericStratify"
        Return passvalue
    End Function

    Public Shared Function ThreeD_CharStratify() As String
        Dim passvalue, temp, GroupByTemp As String
        Dim l, u As Integer
        passvalue = Nothing
        If gReGroupBy <> Nothing Then
            gReGroupBy = gReGroupBy.TrimEnd(",")
        End If
        temp = Nothing
        GroupByTemp = Nothing
        If DisplayFlds = Nothing Then
            temp = ""
        Else
            temp = "," + DisplayFlds
        End If
        If DisplayGrpFlds = Nothing Then
            GroupByTemp = ""
        Else
            GroupByTemp = DisplayGrpFlds + ","
        End If

        Dim conditionstr As String = Nothing
        Dim arlString As New ArrayList
        Try
            arlString = LoadValuesToArrayList()
        Catch ex As Exception
            Throw

        End Try

        For i = 0 To gLowerBound.Count - 1
            conditionstr = Nothing
            Dim fv1 As String = Nothing
            Dim sv1 As String = Nothing
            fv1 = gLowerBound(i)
            sv1 = gUpperBound(i)
            l = arlString.IndexOf(fv1)
            u = arlString.IndexOf(sv1)
            For j = l To u
                conditionstr = conditionstr & " LEFT(" & gReFirstFld & ",1)='" & arlString(j) & "' OR LEFT(" & gReFirstFld & ",1)='" & UCase(arlString(j)) & "' OR "
            Next
            Try
                conditionstr = conditionstr.Trim()
                conditionstr = conditionstr.TrimEnd("R")
                conditionstr = conditionstr.TrimEnd("O")
            Catch ex As Exception
                Throw New InvalidOperationException("No values found between strata bounds " & fv1 & " and " & sv1 & ".", ex)

            End Try

            passvalue = passvalue & "" & "" & "SELECT " _
                                        & "'Strata " & CStr(i + 1) & " " & gLowerBound(i) & " To " & gUpperBound(i) & "' As Range, " _
                                        & "(iif(x.MonthOffset is null,"""",(format(dateadd('m', x.MonthOffset,0),'mmm'))) & "" "" & iif(x.MonthOffset is null,"""",(datepart('yyyy',dateadd('m', x.MonthOffset,0))))) as [Monthly]," & "" & gReMaxVal1 & "" & ", " & "" & gRePeriodType & "" & "" & "" & "" & gReComma & "" & "" & gReGroupByQry & "" & "" & temp & "" & "" & " FROM ( " & "" & " SELECT datediff('m',0, " & "" & gReMinVal1 & "" & ") as MonthOffset," & "" & gReFirstFld & "," & "" & gReSecFld & " " & "" & gReComma & "" & "" & gReGroupBy & "  " & " FROM [" & "" & tabname & "] " & gReActualcond & " Where (" & conditionstr & ")) x " & " GROUP BY " & GroupByTemp & " MonthOffset " & "" & "" & gReComma & "" & "" & gReGroupBy & " Union All "
        Next

        passvalue = passvalue.TrimEnd(" ")
        passvalue = passvalue.TrimEnd("l")
        passvalue = passvalue.TrimEnd("l")
        passvalue = passvalue.TrimEnd("A")
        passvalue = passvalue.TrimEnd(" ")
        passvalue = passvalue.TrimEnd("n")
        passvalue = passvalue.TrimEnd("o")
        passvalue = passvalue.TrimEnd("i")
        passvalue = passvalue.TrimEnd("n")
        passvalue = passvalue.TrimEnd("U")
        DrilFileName = tabname
        GFName = "3D_CharStratify"
        Return passvalue
    End Function

    Public Shared Function ThreeD_AgingStratify() As String
        Dim i As Integer
        Dim passvalue As String
        passvalue = Nothing

        If gReGroupBy <> Nothing Then
            gReGroupBy = gReGroupBy.TrimEnd(",")
        End If

        Dim DispFlds, DispGrpFlds As String
        DispFlds = Nothing
        DispGrpFlds = Nothing
        If DisplayFlds = Nothing Then
            DispFlds = ""
        Else
            DispFlds = "," + DisplayFlds
        End If
        If DisplayGrpFlds = Nothing Then
            DispGrpFlds = ""
        Else
            DispGrpFlds = DisplayGrpFlds + ","
        End If

        For i = 0 To gLowerBound.Count - 1
            passvalue = passvalue & "" & "" & "SELECT " _
                                        & "'Strata " & CStr(i + 1) & " >=" & gLowerBound(i) & " To <=" & gUpperBound(i) & "' As Range, " _
                                        & "(iif(x.MonthOffset is null,"""",(format(dateadd('m', x.MonthOffset,0),'mmm'))) & "" "" & iif(x.MonthOffset is null,"""",(datepart('yyyy',dateadd('m', x.MonthOffset,0))))) as [Monthly],"
            passvalue = passvalue & "" & gReSecFld & "" & ", " & "" & gRePeriodType & "" & "" & "" & "" & gReComma & "" & "" & gReGroupByQry & "" & "" & DispFlds & "" & " FROM ( " & "" & " SELECT datediff('m',0, " & "" & gReMaxVal1 & "" & ") as MonthOffset," & "" & gReFirstFld & " " & "" & gReComma & "" & "" & gReGroupBy & "  " & " FROM [" & "" & tabname & "] " & gReActualcond & " Where " & "" & gReFirstFld & "" & " >=" & gLowerBound(i) & " AND " & "" & gReFirstFld & "" & " <=" & gUpperBound(i) & ") x " & " GROUP BY " & DispGrpFlds & " MonthOffset " & "" & "" & gReComma & "" & "" & gReGroupBy & " Union All "
        Next

        passvalue = passvalue.TrimEnd(" ")
        passvalue = passvalue.TrimEnd("l")
        passvalue = passvalue.TrimEnd("l")
        passvalue = passvalue.TrimEnd("A")
        passvalue = passvalue.TrimEnd(" ")
        passvalue = passvalue.TrimEnd("n")
        passvalue = passvalue.TrimEnd("o")
        passvalue = passvalue.TrimEnd("i")
        passvalue = passvalue.TrimEnd("n")
        passvalue = passvalue.TrimEnd("U")
        DrilFileName = tabname
        GFName = "3D_AgingStratify"
        Return passvalue
    End Function
    Public Shared Function ThreeD_Aging() As String
        Dim passvalue As String
        passvalue = Nothing
        If gReGroupBy <> Nothing Then
            gReGroupBy = gReGroupBy.TrimEnd(",")
        End If
        Dim DispFlds, DispGrpFlds As String
        DispFlds = Nothing
        DispGrpFlds = Nothing
        If DisplayFlds = Nothing Then
            DispFlds = ""
        Else
            DispFlds = "," + DisplayFlds
        End If
        If DisplayGrpFlds = Nothing Then
            DispGrpFlds = ""
        Else
            DispGrpFlds = DisplayGrpFlds + ","
        End If

        Dim strPeriodArr As String
        Dim strPeriod() As String
        Dim strPeriodIncrFrom As List(Of String)
        strPeriodArr = ""
        strPeriodArr = gRePeriodType
        strPeriod = strPeriodArr.Split(",")
        strPeriodIncrFrom = New List(Of String)(strPeriod)
        strPeriodIncrFrom.RemoveAll(Function(p) p = "")
        For i As Integer = 0 To strPeriodIncrFrom.Count - 2
            passvalue = passvalue & "" + "" + "SELECT " _
                                       + "'Period " + CStr(i + 1) + " >=" + strPeriodIncrFrom.Item(i) + " To <=" + strPeriodIncrFrom.Item(i + 1) + "' As Period, " _
                                       + "(iif(x.MonthOffset is null,"""",(format(dateadd('m', x.MonthOffset,0),'mmm'))) & "" "" & iif(x.MonthOffset is null,"""",(datepart('yyyy',dateadd('m', x.MonthOffset,0))))) as [Monthly], " + "" + gReMinVal1 + "" + "" + gReComma + "" + "" + "" + "" + gReGroupByQry + "" + "" + "" + DispFlds + "" + "" & _
                 " FROM (  SELECT datediff('m',0, " + gReFirstFld + ") as MonthOffset," + gReSecFld + " " + gReComma + "" + gReGroupBy + "   FROM [" + tabname + "] " & gReActualcond & " Where (DateDiff('y',[" & gReFirstFld & "],CDate('" & gReIncrVal & "')) >=" & strPeriodIncrFrom.Item(i) & " and DateDiff('y',[" & gReFirstFld & "],CDate('" & gReIncrVal & "')) <" & strPeriodIncrFrom.Item(i + 1) & ")) x " +
            " GROUP BY " + DispGrpFlds + " MonthOffset " & "" & "" + gReComma & "" + "" + gReGroupBy + " Union All "
        Next

        passvalue = passvalue.TrimEnd(" ")
        passvalue = passvalue.TrimEnd("l")
        passvalue = passvalue.TrimEnd("l")
        passvalue = passvalue.TrimEnd("A")
        passvalue = passvalue.TrimEnd(" ")
        passvalue = passvalue.TrimEnd("n")
        passvalue = passvalue.TrimEnd("o")
        passvalue = passvalue.TrimEnd("i")
        passvalue = passvalue.TrimEnd("n")
        passvalue = passvalue.TrimEnd("U")
        DrilFileName = tabname
        GFName = "3D_Aging"
        Return passvalue
    End Function
End Class
