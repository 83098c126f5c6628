' Builds SQL text for several summary views of the table named in tabname, and for the
' cumulative-total view also runs the query and writes the result to a new Excel worksheet. Every
' function takes its inputs from shared fields of GlobalVariable1 (field names, conditions,
' grouping and ordering text) rather than from parameters, so the caller must set those fields
' before calling. Each function also writes GFName, and all but the cumulative total write
' DrilFileName, so code reading them afterwards sees the values of the last call. Option Compare
' Text makes every string equality test below, such as Display_Condition = "Default", ignore case.
Option Compare Text

Imports System.Data
Imports System.Windows.Forms

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Picks one of 32 query shapes from five choices: Display_Condition, whether gReSecFld is
    ''' empty, whether gReGroupBy is empty, Align_Format, and whether ClassifyDiff is empty. The
    ''' shapes differ only in which pieces are joined, so a change to one branch usually has to be
    ''' repeated in its siblings. If Display_Condition is neither "Default" nor "ResultForm", or
    ''' Align_Format is neither "Yes" nor "No", no branch assigns the query and the function returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function QuickSummarize() As String
        Dim gReQryQuickSummarise As String
        Dim DisplayFlds1 As String
        Dim DisplayGrpFlds1 As String
        ' A String compared with = to Nothing is also true for "", so an empty DisplayFlds is
        ' treated like an unset one. Otherwise a leading comma is added so the text can follow the
        ' last select column, e.g. "A,B" becomes ",A,B".
        If DisplayFlds = Nothing Then
            DisplayFlds1 = ""
        Else
            DisplayFlds1 = "," & DisplayFlds
        End If
        ' The group-by counterpart takes a trailing comma instead, because it goes in front of the
        ' other group-by fields: "A,B" becomes "A,B," and the clause reads "group by A,B, <first
        ' field>".
        If DisplayGrpFlds = Nothing Then
            DisplayGrpFlds1 = ""
        Else
            DisplayGrpFlds1 = DisplayGrpFlds & ","
        End If

        ' "Default" filters the source rows with gReActualcond after FROM, before grouping.
        ' "ResultForm" groups the whole table inside "Select * From (...) As Table1" and applies
        ' gReActualcond to the grouped rows, so there the condition can refer to output columns
        ' such as the Cnt_ column.
        If Display_Condition = "Default" Then
            ' With no second field the select list gets a per-group count column; with one,
            ' gReSecFld takes the place of that column.
            If gReSecFld = "" Then
                Dim gReFirstFld1 As String
                gReFirstFld1 = gReFirstFld
                ' Brackets are stripped only for the alias, so a first field of "[Amount]" yields
                ' the column name [Cnt_Amount] rather than [Cnt_[Amount]].
                gReFirstFld1 = gReFirstFld1.Replace("[", "")
                gReFirstFld1 = gReFirstFld1.Replace("]", "")
                ' When gReGroupBy is set, gReGroupByQry is added to the select list right after
                ' the first field. gReGroupBy goes into the group-by list ahead of gReFirstFld
                ' with only a space between them, so gReGroupBy must supply its own separating
                ' comma.
                If gReGroupBy = Nothing Then
                    ' "Yes" sorts ascending and "No" descending, both on gReMinVal.
                    If Align_Format = "Yes" Then
                        ' ClassifyDiff, when set, is appended as one more select column after the
                        ' display fields.
                        If ClassifyDiff = Nothing Then
                            ' Example: first field [Amt], table T, no display fields,
                            ' gReActualcond "WHERE Amt>0" and gReMinVal "Amt" give "Select
                            ' [Amt],Count(IsNull([Amt])) As [Cnt_Amt]  FROM [T] WHERE Amt>0 group
                            ' by  [Amt] Order by Amt Asc".
                            gReQryQuickSummarise = "Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"

                        Else
                            gReQryQuickSummarise = "Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"
                        End If
                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            gReQryQuickSummarise = "Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"

                        Else
                            gReQryQuickSummarise = "Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"
                        End If
                    End If
                Else
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            gReQryQuickSummarise = "Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"

                        Else
                            gReQryQuickSummarise = "Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"
                        End If
                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            gReQryQuickSummarise = "Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"

                        Else
                            gReQryQuickSummarise = "Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"
                        End If
                    End If
                End If
            Else
                ' Because these queries still group by the first field, gReSecFld and any display
                ' fields must be grouped columns or aggregates for the query to run.
                If gReGroupBy = Nothing Then
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            gReQryQuickSummarise = "Select " & gReFirstFld & "," & gReSecFld & " " & DisplayFlds1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"

                        Else
                            gReQryQuickSummarise = "Select " & gReFirstFld & "," & gReSecFld & " " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"
                        End If
                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            gReQryQuickSummarise = "Select " & gReFirstFld & "," & gReSecFld & " " & DisplayFlds1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"

                        Else
                            gReQryQuickSummarise = "Select " & gReFirstFld & "," & gReSecFld & " " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"
                        End If
                    End If
                Else
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            gReQryQuickSummarise = "Select " & gReFirstFld & "," & gReGroupByQry & "," & gReSecFld & " " & DisplayFlds1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"

                        Else
                            gReQryQuickSummarise = "Select " & gReFirstFld & "," & gReGroupByQry & "," & gReSecFld & " " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"
                        End If
                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            gReQryQuickSummarise = "Select " & gReFirstFld & "," & gReGroupByQry & "," & gReSecFld & " " & DisplayFlds1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"
                        Else
                            gReQryQuickSummarise = "Select " & gReFirstFld & "," & gReGroupByQry & "," & gReSecFld & " " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"
                        End If
                    End If
                End If
            End If
        ElseIf Display_Condition = "ResultForm" Then
            ' Same split as the Default branch; only where gReActualcond is placed differs.
            If gReSecFld = "" Then
                Dim gReFirstFld1 As String
                gReFirstFld1 = gReFirstFld
                gReFirstFld1 = gReFirstFld1.Replace("[", "")
                gReFirstFld1 = gReFirstFld1.Replace("]", "")
                If gReGroupBy = Nothing Then
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            ' The inner query matches the Default form without gReActualcond,
                            ' which is appended after "As Table1" and so filters the grouped rows.
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""

                        Else
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & " ," & ClassifyDiff & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""
                        End If
                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""

                        Else
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""
                        End If
                    End If
                Else
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & " FROM [" & tabname & "] " & " group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""

                        Else
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & " ," & ClassifyDiff & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""
                        End If
                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""

                        Else
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & gReFirstFld1 & "] " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""
                        End If
                    End If
                End If
            Else
                If gReGroupBy = Nothing Then
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            ' Here too the condition is applied outside Table1, after grouping.
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & "," & gReSecFld & " " & DisplayFlds1 & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""
                        Else
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & "," & gReSecFld & DisplayFlds1 & " ," & ClassifyDiff & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""
                        End If
                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & "," & gReSecFld & " " & DisplayFlds1 & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""
                        Else
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & "," & gReSecFld & " " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""
                        End If
                    End If
                Else
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & "," & gReSecFld & " " & DisplayFlds1 & " FROM [" & tabname & "] " & " group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""

                        Else
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & "," & gReSecFld & " " & DisplayFlds1 & " ," & ClassifyDiff & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""
                        End If
                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & "," & gReSecFld & " " & DisplayFlds1 & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""

                        Else
                            gReQryQuickSummarise = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & "," & gReSecFld & " " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] group by " & DisplayGrpFlds1 & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""
                        End If
                    End If
                End If
            End If
        End If

        ' Records the table and this summary's kind in shared fields before returning; they are
        ' set even when no branch assigned a query.
        DrilFileName = tabname
        GFName = "QuickSummarise"
        QuickSummarize = gReQryQuickSummarise
    End Function

    ''' <summary>
    ''' Builds the key-field summary: the first and second fields, plus gReGroupByQry and
    ''' ClassifyDiff when set, grouped by the first field and ordered by it and then by whatever
    ''' text gReintFld holds. Unlike QuickSummarize it has no count column, no display fields and no
    ''' sort-direction choice. Display_Condition chooses between filtering before grouping
    ''' ("Default") and filtering the grouped rows through Table1 ("ResultForm"); any other value
    ''' leaves the query as Nothing.
    ''' </summary>
    Public Shared Function KeyfieldSummarize() As String
        Dim gReQrKeySummarise As String
        If Display_Condition = "Default" Then
            If gReGroupBy = Nothing Then
                If ClassifyDiff = Nothing Then
                    ' gReintFld is joined straight after the order-by field, separated only by
                    ' spaces, so it holds any further ORDER BY text, and an empty value leaves the
                    ' ordering on gReFirstFld alone. Example: gReFirstFld "Code" and gReintFld
                    ' "Desc" end the query with "order by Code  Desc".
                    gReQrKeySummarise = "select " & gReFirstFld & "," & gReSecFld & " FROM [" & tabname & "]  " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & "  " & gReintFld & ""
                Else
                    gReQrKeySummarise = "select " & gReFirstFld & "," & gReSecFld & "," & ClassifyDiff & " FROM [" & tabname & "]  " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & "  " & gReintFld & ""
                End If
            Else
                If ClassifyDiff = Nothing Then
                    ' As in QuickSummarize, gReGroupBy sits before gReFirstFld in the group-by
                    ' list, separated only by a space.
                    gReQrKeySummarise = "select " & gReFirstFld & "," & gReGroupByQry & "," & gReSecFld & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & "  order by " & gReFirstFld & "  " & gReintFld & ""
                Else
                    gReQrKeySummarise = "select " & gReFirstFld & "," & gReGroupByQry & "," & gReSecFld & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & "  order by " & gReFirstFld & "  " & gReintFld & ""
                End If
            End If
        ElseIf Display_Condition = "ResultForm" Then
            ' The condition moves outside the derived table, so it filters the grouped rows rather
            ' than the source rows.
            If gReGroupBy = Nothing Then
                If ClassifyDiff = Nothing Then
                    gReQrKeySummarise = "Select * From (Select " & gReFirstFld & "," & gReSecFld & " FROM [" & tabname & "]  " & " group by " & gReFirstFld & " order by " & gReFirstFld & "  " & gReintFld & ") As Table1 " & gReActualcond & ""
                Else
                    gReQrKeySummarise = "Select * From (Select " & gReFirstFld & "," & gReSecFld & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & gReFirstFld & " order by " & gReFirstFld & "  " & gReintFld & ") As Table1 " & gReActualcond & ""
                End If
            Else
                If ClassifyDiff = Nothing Then
                    gReQrKeySummarise = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & "," & gReSecFld & " FROM [" & tabname & "] group by " & gReGroupBy & " " & gReFirstFld & "  order by " & gReFirstFld & "  " & gReintFld & ") As Table1 " & gReActualcond & ""
                Else
                    gReQrKeySummarise = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & "," & gReSecFld & "," & ClassifyDiff & " FROM [" & tabname & "]  group by " & gReGroupBy & " " & gReFirstFld & "  order by " & gReFirstFld & "  " & gReintFld & ") As Table1 " & gReActualcond & ""
                End If
            End If
        End If
        ' Same shared-field side effect as QuickSummarize, with its own GFName tag.
        DrilFileName = tabname
        GFName = "KeySummarise"
        KeyfieldSummarize = gReQrKeySummarise
    End Function

    ''' <summary>
    ''' Builds the count query. With gReSecFld set it groups by the display-group fields and
    ''' gReSecFld; otherwise it lists the first field for every matching row, without grouping.
    ''' Classify_CompareCond, when set, wraps the query in "Select * From (...) As temp1", and
    ''' ClassifyDiff decides where that condition goes.
    ''' </summary>
    Public Shared Function AnalysisCount() As String
        Dim DisplayFlds1 As String
        Dim DisplayGrpFlds1 As String
        ' Same comma handling as in QuickSummarize: ",A,B" for the select list and "A,B," in front
        ' of the group-by field.
        If DisplayFlds = Nothing Then
            DisplayFlds1 = ""
        Else
            DisplayFlds1 = "," & DisplayFlds
        End If
        If DisplayGrpFlds = Nothing Then
            DisplayGrpFlds1 = ""
        Else
            DisplayGrpFlds1 = DisplayGrpFlds & ","
        End If
        Dim gReqrCount1 As String
        Dim gReqrCount11 As String
        Dim secqry As String
        Dim compcond As String = ""
        ' An empty compare condition leaves out both the wrapper and the extra condition, so the
        ' query is just the plain inner select.
        If Classify_CompareCond = Nothing Then
            gReqrCount11 = "" : secqry = ""
        Else
            ' Opening half of the wrapper; secqry supplies the matching ") As temp1" that closes
            ' it.
            gReqrCount11 = "Select * From ("
            ' Without ClassifyDiff the compare condition filters source rows inside the inner
            ' query; with it, the condition filters the outer query instead.
            If ClassifyDiff = Nothing Then
                secqry = ") As temp1 "
                ' gReActualcond already carries its own WHERE when it is set, so the condition is
                ' prefixed with WHERE or AND to match. The prefixed text is kept in a local and
                ' follows gReActualcond in the inner query.
                If gReActualcond = Nothing Then
                    compcond = "WHERE " & Classify_CompareCond
                Else
                    compcond = "AND " & Classify_CompareCond
                End If
            Else
                ' The condition follows temp1, so it sees the inner query's output columns,
                ' ClassifyDiff among them, while compcond stays empty.
                secqry = ") As temp1 " & "WHERE " & Classify_CompareCond & ""
            End If
        End If
        ' The ElseIf covers every remaining value, so exactly one branch assigns the query.
        If Not gReSecFld = Nothing Then
            If ClassifyDiff = Nothing Then
                ' Example: gReSecFld "Region", gReFirstFld "Sum(Amt)", table T, no display fields,
                ' empty gReActualcond and compare condition "Amt>100" give "Select * From ( Select
                ' Region,Sum(Amt)  FROM [T]  WHERE Amt>100 group by  Region) As temp1 ".
                gReqrCount1 = gReqrCount11 & " Select " & gReSecFld & "," & gReFirstFld & " " & DisplayFlds1 & " FROM [" & tabname & "] " & gReActualcond & " " & compcond & " group by " & DisplayGrpFlds1 & " " & gReSecFld & secqry & ""
            Else
                gReqrCount1 = gReqrCount11 & " Select " & gReSecFld & "," & gReFirstFld & " " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & " group by " & DisplayGrpFlds1 & " " & gReSecFld & secqry & ""
            End If
        ElseIf gReSecFld = Nothing Then
            If ClassifyDiff = Nothing Then
                ' No group-by here, so each matching row comes back on its own. With gReActualcond
                ' "WHERE Amt>0" and compare condition "Amt>100", the inner query reads " Select F
                ' FROM [T] WHERE Amt>0 AND Amt>100".
                gReqrCount1 = gReqrCount11 & " Select " & gReFirstFld & " " & DisplayFlds1 & " FROM [" & tabname & "] " & gReActualcond & " " & compcond & secqry & ""
            Else
                gReqrCount1 = gReqrCount11 & " Select " & gReFirstFld & " " & DisplayFlds1 & "," & ClassifyDiff & " FROM [" & tabname & "] " & gReActualcond & secqry & ""
            End If
        End If
        ' Same shared-field side effect, tagged "Count".
        DrilFileName = tabname
        GFName = "Count"
        AnalysisCount = gReqrCount1
    End Function


    ''' <summary>
    ''' Builds the total query without any wrapper: with gReSecFld set it selects gReSecFld and
    ''' gReFirstFld grouped by gReSecFld, otherwise just gReFirstFld for each row meeting
    ''' gReActualcond. It ignores Display_Condition, the display fields, the grouping text and
    ''' ClassifyDiff.
    ''' </summary>
    Public Shared Function AnalysisTotal() As String
        Dim gReqrTotal1 As String
        ' The two branches cover every value, so the query is always assigned.
        If Not gReSecFld = Nothing Then
            gReqrTotal1 = "select " & gReSecFld & "," & gReFirstFld & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReSecFld & ""
        ElseIf gReSecFld = Nothing Then
            gReqrTotal1 = "select " & gReFirstFld & " FROM [" & tabname & "] " & gReActualcond & ""
        End If
        DrilFileName = tabname
        GFName = "Total"
        AnalysisTotal = gReqrTotal1

    End Function
    ''' <summary>
    ''' Unlike the builders above, this function runs its query and writes the result, plus a
    ''' RunningTotal column, to a new worksheet placed after AVSheet. What it returns is only the
    ''' literal 0 converted to the String return type. It sets GFName but leaves DrilFileName as it
    ''' was.
    ''' </summary>
    Public Shared Function AnalysisCumulativeTotal() As String
        Dim gReqrCumulativeTotal As String
        ' Every column of the table is fetched. gReintFld follows the condition, so any ordering
        ' it holds fixes the row order in which the running total accumulates.
        gReqrCumulativeTotal = "select * from [" & tabname & "]" & gReActualcond & " " & gReintFld & ""

        GFName = "CumulativeTotal"
        Dim rsGetCumulativeTotalData As ADODB.Recordset
        Dim dt As DataTable
        Dim dtcumulativeTotal As DataTable
        rsGetCumulativeTotalData = GetContentFromDB123Jet(s, gReqrCumulativeTotal)
        ' A recordset with both BOF and EOF true has no rows, so the only result is the
        ' information message and no sheet is added.
        If rsGetCumulativeTotalData.BOF And rsGetCumulativeTotalData.EOF Then
            MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Any exception in this block is caught and its message shown, and a failure partway
            ' leaves whatever was already written to the sheet.
            Try
                dt = New Data.DataTable
                dt = RecordSetToDataTable(rsGetCumulativeTotalData)
                ' A second table is built by hand so a RunningTotal column can be added. Columns
                ' added by name alone are String columns, so every value is copied in as text.
                dtcumulativeTotal = New Data.DataTable
                Dim i As Integer = 0
                For i = 0 To rsGetCumulativeTotalData.Fields.Count - 1 Step 1
                    dtcumulativeTotal.Columns.Add(rsGetCumulativeTotalData.Fields(i).Name)
                Next i
                dtcumulativeTotal.Columns.Add("RunningTotal")
                Dim j As Integer = 0
                Dim k As Integer = 0
                ' k always equals i here, so each source row lands in the row just added.
                For i = 0 To dt.Rows.Count - 1 Step 1
                    dtcumulativeTotal.Rows.Add()
                    For j = 0 To dt.Columns.Count - 1 Step 1
                        dtcumulativeTotal.Rows(k)(j) = dt.Rows(i)(j).ToString
                    Next j
                    k = k + 1
                Next i

                ' RunningTotal was added last, so this loop ends with its index set to the final
                ' column.
                Dim RunningTotalIndex As Integer = 0
                For i = 0 To dtcumulativeTotal.Columns.Count - 1 Step 1
                    If dtcumulativeTotal.Columns(i).ColumnName = "RunningTotal" Then
                        RunningTotalIndex = i
                    End If
                Next 'determine the running total column index.

                ' Finds the column whose name equals gReFirstFld, ignoring case under Option
                ' Compare Text. The indexes in dt and dtcumulativeTotal are taken to line up
                ' because both list the recordset's fields in order. A bracketed name such as
                ' "[Amt]" or an expression matches no column name, leaving RunningTotal empty.
                For i = 0 To dt.Columns.Count - 1 Step 1
                    If gReFirstFld = dtcumulativeTotal.Columns(i).ColumnName Then
                        ' The first running total is the first row's value as text. Each later row
                        ' adds Val of its own value to Val of the previous total, so 10, 5, "x",
                        ' 2.5 give 10, 15, 15, 17.5, since Val returns 0 for text not starting
                        ' with a number. Rows(0) throws when there are no rows, and the Catch
                        ' below reports that.
                        dtcumulativeTotal.Rows(0)(RunningTotalIndex) = dt.Rows(0)(i).ToString
                        For j = 1 To dt.Rows.Count - 1 Step 1
                            ' Val reads only the leading numeric part, so text such as "1,200"
                            ' counts as 1.
                            dtcumulativeTotal.Rows(j)(RunningTotalIndex) = Val(dt.Rows(j)(i).ToString) + Val(dtcumulativeTotal.Rows(j - 1)(RunningTotalIndex).ToString)
                        Next j
                        Exit For
                    End If
                Next i
                ' Adding a sheet makes it the active sheet, which is why the writes below go
                ' through Application.ActiveSheet and Application.Cells.
                Dim nexte1 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                ' The tab name is GFName followed by whatever CountValue returns for it.
                Dim SheetTabName As String = GFName & CountValue(GFName)
                ' A failed lookup or rename is swallowed, leaving the sheet with the name Excel
                ' gave it.
                Try
                    Dim SheetName As String = ListOfSheetNames(SheetTabName)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                Catch
                End Try
                Dim irow, icol As Integer
                icol = 1
                For i = 0 To dtcumulativeTotal.Columns.Count - 1 Step 1
                    ' Header row: one cell per column name, with row 1 in bold.
                    Globals.ThisAddIn.Application.Cells(1, icol).value = dtcumulativeTotal.Columns(i).ColumnName
                    Globals.ThisAddIn.Application.Cells(1, icol).EntireRow.Font.Bold = True
                    icol = icol + 1
                Next i
                ' Data starts in row 2 and is written one column at a time, top to bottom, one
                ' cell per value.
                irow = 2 : icol = 1
                For i = 0 To dtcumulativeTotal.Columns.Count - 1 Step 1
                    irow = 2
                    For j = 0 To dtcumulativeTotal.Rows.Count - 1 Step 1
                        Globals.ThisAddIn.Application.Cells(irow, icol).Value = dtcumulativeTotal.Rows(j).ItemArray(i)
                        irow = irow + 1
                    Next
                    icol = icol + 1
                Next
                ' Colours the tab and fits each column's width to the text just written.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        ' The worksheet is this function's real output; callers receive 0 rather than a query
        ' string.
        Return 0
    End Function

End Class
