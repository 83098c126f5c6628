' Builds SELECT statements as text for three kinds of checks, each function reading shared state
' of GlobalVariable1 rather than parameters: display column lists, value lists, the table name and
' several mode strings that pick one hard-coded query shape. Column names are wrapped in square
' brackets, and most list values are turned into double-quoted literals by QuoteLiteral and joined
' into IN (...) lists. gRePeriodType selects the status filter on gReSecFld (valid only, invalid
' only, or none), and the other mode strings choose which extra columns and IN filters are added.
' Each function copies tabname into DrilFileName and returns the query, or Nothing when a mode
' string matches no branch. Option Compare Text makes every = comparison of these mode strings
' case-insensitive, so "true" and "True" take the same branch.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class GlobalVariable1
    ''' <summary>
    ''' Builds the query from TANValidation first: "True" uses only AryVerifyPattern, "False" adds
    ''' AryVerifyPattern1, and "All" uses all three arrays. gRESelFld_ToDis, the value arrays,
    ''' tabname and the column-name fields must all be set before the call, because nothing here
    ''' checks them.
    ''' </summary>
    Public Shared Function VerifyPattern() As String
        ' Stays Nothing, and is returned as Nothing, when gRePeriodType or TANValidation matches
        ' none of its branches or, under "All", when TanSpecific or GSTINStateCode matches none of
        ' theirs.
        Dim retvalue As String = Nothing
        ' condT, condt1 and condt2 hold the comma-separated IN lists for AryVerifyPattern,
        ' AryVerifyPattern1 and AryVerifyPattern2. Each stays Nothing if its array is empty or is
        ' not built for the current mode, and & then inserts no text, giving IN ().
        Dim condT As String = Nothing
        Dim condt1 As String = Nothing
        Dim condt2 As String = Nothing

        Try
            Dim retmstr As String = Nothing
            Try
                ' Each display field becomes a bracketed name followed by a comma, so
                ' {"Name","City"} gives "[Name],[City]," before the trim. With an empty list the
                ' loop does not run, retmstr stays Nothing, TrimEnd throws on it, and the empty
                ' Catch keeps it Nothing, so it contributes no text to the query.
                For kn = 0 To gRESelFld_ToDis.Count - 1
                    retmstr = retmstr & "[" & gRESelFld_ToDis(kn).ToString & "],"
                Next
                ' The "," argument is converted to the Char ','. TrimEnd removes every trailing
                ' comma, leaving "[Name],[City]".
                retmstr = retmstr.TrimEnd(",")
            Catch ex As Exception

            End Try

            Try
                ' For "True", only AryVerifyPattern is quoted and joined: {"X","Y"} makes condT
                ' the text "X","Y", with each value in its own double quotes.
                If TANValidation = "True" Then
                    For k = 0 To AryVerifyPattern.Count - 1
                        condT = condT & QuoteLiteral(AryVerifyPattern(k).ToString) & ","
                    Next
                    condT = condT.TrimEnd(",")


                ElseIf TANValidation = "False" Then
                    ' Each list has its own Try. An exception in one list, such as TrimEnd on a
                    ' Nothing accumulator when the array is empty, leaves the other lists built.
                    Try
                        For k = 0 To AryVerifyPattern.Count - 1
                            condT = condT & QuoteLiteral(AryVerifyPattern(k).ToString) & ","
                        Next
                        condT = condT.TrimEnd(",")

                    Catch ex As Exception

                    End Try
                    Try
                        For kk = 0 To AryVerifyPattern1.Count - 1
                            condt1 = condt1 & QuoteLiteral(AryVerifyPattern1(kk).ToString) & ","
                        Next
                        condt1 = condt1.TrimEnd(",")
                    Catch ex As Exception

                    End Try
                ElseIf TANValidation = "All" Then
                    Try
                        For k = 0 To AryVerifyPattern.Count - 1
                            ' Under "All", AryVerifyPattern values are appended without
                            ' QuoteLiteral, so they must already be valid SQL literals, such as
                            ' numbers or values that carry their own quotes.
                            condT = condT & AryVerifyPattern(k).ToString & ","
                        Next
                        condT = condT.TrimEnd(",")

                    Catch ex As Exception

                    End Try
                    Try
                        For kk = 0 To AryVerifyPattern1.Count - 1
                            condt1 = condt1 & QuoteLiteral(AryVerifyPattern1(kk).ToString) & ","
                        Next
                        condt1 = condt1.TrimEnd(",")
                    Catch ex As Exception

                    End Try
                    Try
                        For kk1 = 0 To AryVerifyPattern2.Count - 1
                            condt2 = condt2 & QuoteLiteral(AryVerifyPattern2(kk1).ToString) & ","
                        Next
                        condt2 = condt2.TrimEnd(",")
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try

            ' Show Valid Pattern keeps only rows whose gReSecFld equals "Valid". Every IN filter
            ' in this branch is strict, so rows with NULL in a filtered column are excluded.
            If gRePeriodType = "Show Valid Pattern" Then
                If TANValidation = "True" Then
                    ' With retmstr "[Name]", gReMaxVal "M", gReMinVal "N", gReSecFld "S", tabname
                    ' "T" and condT "X", this yields: select [Name],[M],[N],[S] from [T] where
                    ' [S]= "Valid" And ([M] IN ("X")).
                    retvalue = "select " & retmstr & ",[" & gReMaxVal & "],[" & gReMinVal & "],[" & gReSecFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid"" And ([" & gReMaxVal & "] IN (" & condT & "))"
                ElseIf TANValidation = "All" Then
                    ' Under "All", TanSpecific "No" adds a gReMinVal IN condt2 filter that "Yes"
                    ' omits. GSTINStateCode "Yes" adds gReintFld to the selected columns, and both
                    ' values keep the gReMaxVal1 IN condt1 filter.
                    If TanSpecific = "Yes" Then
                        If GSTINStateCode = "Yes" Then
                            retvalue = "select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReintFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid"" And [" & gReMaxVal & "] In (" & condT & ") And [" & gReMaxVal1 & "] IN (" & condt1 & ")"
                        ElseIf GSTINStateCode = "No" Then
                            retvalue = "select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid"" And [" & gReMaxVal & "] In (" & condT & ") And [" & gReMaxVal1 & "] IN (" & condt1 & ")"
                        End If
                    ElseIf TanSpecific = "No" Then
                        If GSTINStateCode = "Yes" Then
                            retvalue = "select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReintFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid"" And [" & gReMaxVal & "] In (" & condT & ") And [" & gReMaxVal1 & "] IN (" & condt1 & ") And [" & gReMinVal & "] IN (" & condt2 & ")"
                        ElseIf GSTINStateCode = "No" Then
                            retvalue = "select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid"" And [" & gReMaxVal & "] In (" & condT & ") And [" & gReMaxVal1 & "] IN (" & condt1 & ") And [" & gReMinVal & "] IN (" & condt2 & ")"
                        End If
                    End If
                    ' Each call trims that single character from both ends of the text, and
                    ' String.Trim compares characters case-sensitively whatever Option Compare
                    ' says. The Try absorbs the NullReferenceException raised when TanSpecific or
                    ' GSTINStateCode matched no branch and retvalue is still Nothing.
                    Try
                        retvalue = retvalue.Trim("d")
                        retvalue = retvalue.Trim("n")
                        retvalue = retvalue.Trim("A")
                    Catch ex As Exception

                    End Try
                ElseIf TANValidation = "False" Then
                    ' Under "False", TanSpecific is read as a code: "2" filters gReMaxVal by
                    ' condT, "3" filters gReMaxVal1 by condt1, and "4" applies both. Any other
                    ' value, including Nothing, falls to Else and applies only the status filter.
                    ' The select list here adds only gReSecFld to the display fields.
                    If TanSpecific = "2" Then
                        retvalue = "select " & retmstr & ",[" & gReSecFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid"" And ([" & gReMaxVal & "] IN (" & condT & "))"
                    ElseIf TanSpecific = "3" Then
                        retvalue = "select " & retmstr & ",[" & gReSecFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid"" And ([" & gReMaxVal1 & "] IN (" & condt1 & "))"
                    ElseIf TanSpecific = "4" Then
                        retvalue = "select " & retmstr & ",[" & gReSecFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid"" And ([" & gReMaxVal & "] IN (" & condT & ")) And ([" & gReMaxVal1 & "] IN (" & condt1 & "))"
                    Else
                        retvalue = "select " & retmstr & ",[" & gReSecFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid"""
                    End If
                    Try
                        retvalue = retvalue.Trim("d")
                        retvalue = retvalue.Trim("n")
                        retvalue = retvalue.Trim("A")
                    Catch ex As Exception

                    End Try
                End If
            ElseIf gRePeriodType = "Show Invalid Pattern" Then
                ' Show Invalid Pattern matches gReSecFld equal to "Invalid" under "True" and
                ' "False". Under "All" it instead matches four specific invalid statuses, so a row
                ' marked just "Invalid" is not returned there.
                If TANValidation = "True" Then
                    retvalue = "Select " & retmstr & ",[" & gReMaxVal & "],[" & gReMinVal & "],[" & gReSecFld & "] from [" & tabname & "] where  [" & gReSecFld & "] = ""Invalid"" And ([" & gReMaxVal & "] IN (" & condT & "))"
                ElseIf TANValidation = "All" Then
                    ' Here TanSpecific "Yes" filters only gReMaxVal. "No" also requires gReMinVal
                    ' to be NULL or in condt2, and neither value uses condt1.
                    If TanSpecific = "Yes" Then
                        If GSTINStateCode = "Yes" Then
                            retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReintFld & "] from [" & tabname & "] where  [" & gReSecFld & "] IN (""Invalid Format"", ""Invalid Length"", ""Invalid State Code"", ""Invalid Check Digit"") And [" & gReMaxVal & "] IN (" & condT & ")"
                        ElseIf GSTINStateCode = "No" Then
                            retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "] from [" & tabname & "] where  [" & gReSecFld & "] IN (""Invalid Format"", ""Invalid Length"", ""Invalid State Code"", ""Invalid Check Digit"") And [" & gReMaxVal & "] IN (" & condT & ")"
                        End If
                    ElseIf TanSpecific = "No" Then
                        If GSTINStateCode = "Yes" Then
                            retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReintFld & "] from [" & tabname & "] where  [" & gReSecFld & "] IN (""Invalid Format"", ""Invalid Length"", ""Invalid State Code"", ""Invalid Check Digit"") And [" & gReMaxVal & "] IN (" & condT & ") And ([" & gReMinVal & "] IS NULL Or [" & gReMinVal & "] IN (" & condt2 & "))"
                        ElseIf GSTINStateCode = "No" Then
                            retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "] from [" & tabname & "] where  [" & gReSecFld & "] IN (""Invalid Format"", ""Invalid Length"", ""Invalid State Code"", ""Invalid Check Digit"") And [" & gReMaxVal & "] IN (" & condT & ") And ([" & gReMinVal & "] IS NULL Or [" & gReMinVal & "] IN (" & condt2 & "))"
                        End If
                    End If
                    Try
                        retvalue = retvalue.Trim("d")
                        retvalue = retvalue.Trim("n")
                        retvalue = retvalue.Trim("A")
                    Catch ex As Exception

                    End Try
                ElseIf TANValidation = "False" Then
                    ' Uses the same TanSpecific codes as the valid branch, with gReSecFld required
                    ' to equal "Invalid".
                    If TanSpecific = "2" Then
                        retvalue = "select " & retmstr & ",[" & gReSecFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Invalid"" And ([" & gReMaxVal & "] IN (" & condT & "))"
                    ElseIf TanSpecific = "3" Then
                        retvalue = "select " & retmstr & ",[" & gReSecFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Invalid"" And ([" & gReMaxVal1 & "] IN (" & condt1 & "))"
                    ElseIf TanSpecific = "4" Then
                        retvalue = "select " & retmstr & ",[" & gReSecFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Invalid"" And ([" & gReMaxVal & "] IN (" & condT & ")) And ([" & gReMaxVal1 & "] IN (" & condt1 & "))"
                    Else
                        retvalue = "select " & retmstr & ",[" & gReSecFld & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Invalid"""
                    End If
                    Try
                        retvalue = retvalue.Trim("d")
                        retvalue = retvalue.Trim("n")
                        retvalue = retvalue.Trim("A")
                    Catch ex As Exception

                    End Try
                End If
            ElseIf gRePeriodType = "Show Both Pattern" Then
                ' Show Both Pattern drops the status filter, so under "True" it returns every row
                ' whose gReMaxVal is in condT, whatever its gReSecFld.
                If TANValidation = "True" Then
                    retvalue = "Select " & retmstr & ",[" & gReMaxVal & "],[" & gReMinVal & "],[" & gReSecFld & "] from [" & tabname & "] Where [" & gReMaxVal & "] IN (" & condT & ")"
                ElseIf TANValidation = "All" Then
                    ' Under "All", gReMaxVal must match condT strictly, while gReMaxVal1, and for
                    ' TanSpecific "No" also gReMinVal, pass when NULL. retvalue stays Nothing if
                    ' TanSpecific or GSTINStateCode matches no branch.
                    If TanSpecific = "Yes" Then
                        If GSTINStateCode = "Yes" Then
                            retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReintFld & "] from [" & tabname & "] Where [" & gReMaxVal & "] IN (" & condT & ") And ([" & gReMaxVal1 & "] IS NULL Or [" & gReMaxVal1 & "] IN (" & condt1 & "))"
                        ElseIf GSTINStateCode = "No" Then
                            retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "] from [" & tabname & "] Where [" & gReMaxVal & "] IN (" & condT & ") And ([" & gReMaxVal1 & "] IS NULL Or [" & gReMaxVal1 & "] IN (" & condt1 & "))"
                        End If
                    ElseIf TanSpecific = "No" Then
                        If GSTINStateCode = "Yes" Then
                            retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReintFld & "] from [" & tabname & "] Where [" & gReMaxVal & "] IN (" & condT & ") And ([" & gReMinVal & "] IS NULL Or [" & gReMinVal & "] IN (" & condt2 & ")) And ([" & gReMaxVal1 & "] IS NULL Or [" & gReMaxVal1 & "] IN (" & condt1 & "))"
                        ElseIf GSTINStateCode = "No" Then
                            retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "] from [" & tabname & "] Where [" & gReMaxVal & "] IN (" & condT & ") And ([" & gReMinVal & "] IS NULL Or [" & gReMinVal & "] IN (" & condt2 & ")) And ([" & gReMaxVal1 & "] IS NULL Or [" & gReMaxVal1 & "] IN (" & condt1 & "))"
                        End If
                    End If
                ElseIf TANValidation = "False" Then
                    ' With no status filter, the TanSpecific codes keep their meaning, and the
                    ' Else case selects every row of tabname.
                    If TanSpecific = "2" Then
                        retvalue = "select " & retmstr & ",[" & gReSecFld & "] from [" & tabname & "] where [" & gReMaxVal & "] IN (" & condT & ")"
                    ElseIf TanSpecific = "3" Then
                        retvalue = "select " & retmstr & ",[" & gReSecFld & "] from [" & tabname & "] where [" & gReMaxVal1 & "] IN (" & condt1 & ")"
                    ElseIf TanSpecific = "4" Then
                        retvalue = "select " & retmstr & ",[" & gReSecFld & "] from [" & tabname & "] where [" & gReMaxVal & "] IN (" & condT & ") And [" & gReMaxVal1 & "] IN (" & condt1 & ")"
                    Else
                        retvalue = "select " & retmstr & ",[" & gReSecFld & "] from [" & tabname & "]"
                    End If
                    Try
                        retvalue = retvalue.Trim("d")
                        retvalue = retvalue.Trim("n")
                        retvalue = retvalue.Trim("A")
                    Catch ex As Exception

                    End Try
                End If
            End If

            ' DrilFileName is assigned on every path that reaches the end of the outer Try,
            ' including when retvalue is still Nothing.
            DrilFileName = tabname
        Catch ex As Exception

        End Try
        ' Only the query text is returned; nothing in this function opens a connection or runs the
        ' query.
        Return retvalue
    End Function

    ''' <summary>
    ''' Builds its query from the same shared fields as VerifyPattern but ignores TANValidation: all
    ''' three value lists are always built, and gReMinVal1 is added to every select list.
    ''' gRePeriodType, then TanSpecific and GSTINStateCode, pick the shape, and retvalue stays
    ''' Nothing when any of them matches no branch.
    ''' </summary>
    Public Shared Function ValidateGSTIN() As String
        Dim retvalue As String = Nothing
        Dim condT As String = Nothing
        Dim condt1 As String = Nothing
        Dim condt2 As String = Nothing
        Try
            Dim retmstr As String = Nothing
            Try
                For kn = 0 To gRESelFld_ToDis.Count - 1
                    retmstr = retmstr & "[" & gRESelFld_ToDis(kn).ToString & "],"
                Next
                retmstr = retmstr.TrimEnd(",")
            Catch ex As Exception

            End Try

            Try
                Try
                    ' As in VerifyPattern's "All" mode, AryVerifyPattern values go in unquoted and
                    ' must already be valid SQL literals, while AryVerifyPattern1 and
                    ' AryVerifyPattern2 values are quoted.
                    For k = 0 To AryVerifyPattern.Count - 1
                        condT = condT & AryVerifyPattern(k).ToString & ","
                    Next
                    condT = condT.TrimEnd(",")

                Catch ex As Exception

                End Try
                Try
                    For kk = 0 To AryVerifyPattern1.Count - 1
                        condt1 = condt1 & QuoteLiteral(AryVerifyPattern1(kk).ToString) & ","
                    Next
                    condt1 = condt1.TrimEnd(",")
                Catch ex As Exception

                End Try
                Try
                    For kk1 = 0 To AryVerifyPattern2.Count - 1
                        condt2 = condt2 & QuoteLiteral(AryVerifyPattern2(kk1).ToString) & ","
                    Next
                    condt2 = condt2.TrimEnd(",")
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try


            ' Valid rows need strict matches on gReMaxVal and gReMaxVal1, plus gReMinVal in condt2
            ' when TanSpecific is "No". GSTINStateCode "Yes" adds gReintFld to the columns.
            If gRePeriodType = "Show Valid Pattern" Then
                If TanSpecific = "Yes" Then
                    If GSTINStateCode = "Yes" Then
                        retvalue = "select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReintFld & "],[" & gReMinVal1 & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid"" And [" & gReMaxVal & "] In (" & condT & ") And [" & gReMaxVal1 & "] IN (" & condt1 & ")"
                    ElseIf GSTINStateCode = "No" Then
                        retvalue = "select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReMinVal1 & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid"" And [" & gReMaxVal & "] In (" & condT & ") And [" & gReMaxVal1 & "] IN (" & condt1 & ")"
                    End If
                ElseIf TanSpecific = "No" Then
                    If GSTINStateCode = "Yes" Then
                        retvalue = "select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReintFld & "],[" & gReMinVal1 & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid"" And [" & gReMaxVal & "] In (" & condT & ") And [" & gReMaxVal1 & "] IN (" & condt1 & ") And [" & gReMinVal & "] IN (" & condt2 & ")"
                    ElseIf GSTINStateCode = "No" Then
                        retvalue = "select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReMinVal1 & "] from [" & tabname & "] where [" & gReSecFld & "]= ""Valid"" And [" & gReMaxVal & "] In (" & condT & ") And [" & gReMaxVal1 & "] IN (" & condt1 & ") And [" & gReMinVal & "] IN (" & condt2 & ")"
                    End If
                End If
            ElseIf gRePeriodType = "Show Invalid Pattern" Then
                ' Invalid rows are those with one of the four invalid statuses, and gReMaxVal may
                ' also be NULL. gReMaxVal1 is not filtered, and TanSpecific "No" adds a gReMinVal
                ' filter that also accepts NULL.
                If TanSpecific = "Yes" Then
                    If GSTINStateCode = "Yes" Then
                        retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReintFld & "],[" & gReMinVal1 & "] from [" & tabname & "] where  [" & gReSecFld & "] IN (""Invalid Format"",""Invalid Check Digit"", ""Invalid Length"", ""Invalid State Code"") And ([" & gReMaxVal & "] IS NULL Or [" & gReMaxVal & "] IN (" & condT & "))"
                    ElseIf GSTINStateCode = "No" Then
                        retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReMinVal1 & "] from [" & tabname & "] where  [" & gReSecFld & "] IN (""Invalid Format"",""Invalid Check Digit"", ""Invalid Length"", ""Invalid State Code"") And ([" & gReMaxVal & "] IS NULL Or [" & gReMaxVal & "] IN (" & condT & "))"
                    End If
                ElseIf TanSpecific = "No" Then
                    If GSTINStateCode = "Yes" Then
                        retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReintFld & "],[" & gReMinVal1 & "] from [" & tabname & "] where  [" & gReSecFld & "] IN (""Invalid Format"",""Invalid Check Digit"", ""Invalid Length"", ""Invalid State Code"") And ([" & gReMaxVal & "] IS NULL Or [" & gReMaxVal & "] IN (" & condT & ")) And ([" & gReMinVal & "] IS Null Or [" & gReMinVal & "] IN (" & condt2 & "))"
                    ElseIf GSTINStateCode = "No" Then
                        retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReMinVal1 & "] from [" & tabname & "] where  [" & gReSecFld & "] IN (""Invalid Format"",""Invalid Check Digit"", ""Invalid Length"", ""Invalid State Code"") And ([" & gReMaxVal & "] IS NULL Or [" & gReMaxVal & "] IN (" & condT & ")) And ([" & gReMinVal & "] IS Null Or [" & gReMinVal & "] IN (" & condt2 & "))"
                    End If
                End If
            ElseIf gRePeriodType = "Show Both Pattern" Then
                ' Both drops the status filter and lets every filtered column pass when NULL, so
                ' rows missing those values are kept.
                If TanSpecific = "Yes" Then
                    If GSTINStateCode = "Yes" Then
                        retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReintFld & "],[" & gReMinVal1 & "] from [" & tabname & "] Where ([" & gReMaxVal & "] IS NULL Or [" & gReMaxVal & "] IN (" & condT & ")) And ([" & gReMaxVal1 & "] IS NULL Or [" & gReMaxVal1 & "] IN (" & condt1 & "))"
                    ElseIf GSTINStateCode = "No" Then
                        retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReMinVal1 & "] from [" & tabname & "] Where ([" & gReMaxVal & "] IS NULL Or [" & gReMaxVal & "] IN (" & condT & ")) And ([" & gReMaxVal1 & "] IS NULL Or [" & gReMaxVal1 & "] IN (" & condt1 & "))"
                    End If
                ElseIf TanSpecific = "No" Then
                    If GSTINStateCode = "Yes" Then
                        retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReintFld & "],[" & gReMinVal1 & "] from [" & tabname & "] Where ([" & gReMaxVal & "] IS NULL Or [" & gReMaxVal & "] IN (" & condT & ")) And ([" & gReMinVal & "] IS NULL Or [" & gReMinVal & "] IN (" & condt2 & ")) And ([" & gReMaxVal1 & "] IS NULL Or [" & gReMaxVal1 & "] IN (" & condt1 & "))"
                    ElseIf GSTINStateCode = "No" Then
                        retvalue = "Select " & retmstr & ",[" & gReMinVal & "],[" & gReMaxVal1 & "],[" & gReSecFld & "],[" & gReMinVal1 & "] from [" & tabname & "] Where ([" & gReMaxVal & "] IS NULL Or [" & gReMaxVal & "] IN (" & condT & ")) And ([" & gReMinVal & "] IS NULL Or [" & gReMinVal & "] IN (" & condt2 & ")) And ([" & gReMaxVal1 & "] IS NULL Or [" & gReMaxVal1 & "] IN (" & condt1 & "))"
                    End If
                End If
            End If
            DrilFileName = tabname
        Catch ex As Exception

        End Try

        Return retvalue
    End Function

    ''' <summary>
    ''' Selects the gCFOrderFields columns plus gReSecFld from tabname, filtered only by status. No
    ''' value lists are used, and retvalue stays Nothing if gRePeriodType matches none of the three
    ''' modes.
    ''' </summary>
    Public Shared Function ValidateMobileNos() As String
        Dim retvalue As String = Nothing
        Dim condT As String = Nothing
        Dim condt1 As String = Nothing
        Dim condt2 As String = Nothing
        Try
            Dim retmstr As String = Nothing
            Try
                ' Uses the same bracket-and-trim join as VerifyPattern, but over gCFOrderFields;
                ' an empty list leaves retmstr Nothing.
                For kn = 0 To gCFOrderFields.Count - 1
                    retmstr = retmstr & "[" & gCFOrderFields(kn).ToString & "],"
                Next
                retmstr = retmstr.TrimEnd(",")
            Catch ex As Exception

            End Try

            If gRePeriodType = "Show Valid Pattern" Then
                retvalue = "Select " & retmstr & ",[" & gReSecFld & "] From [" & tabname & "] Where [" & gReSecFld & "] = ""Valid"""
            ElseIf gRePeriodType = "Show Invalid Pattern" Then
                ' Invalid rows are matched by four status strings joined with Or: "Invalid",
                ' "Invalid Format", "Invalid FirstDigit" and "Invalid Length", a set that differs
                ' from the one in the GSTIN queries.
                retvalue = "Select " & retmstr & ",[" & gReSecFld & "] From [" & tabname & "] Where [" & gReSecFld & "] = ""Invalid"" Or [" & gReSecFld & "] = ""Invalid Format"" Or [" & gReSecFld & "] = ""Invalid FirstDigit"" Or [" & gReSecFld & "] = ""Invalid Length"""
            ElseIf gRePeriodType = "Show Both Pattern" Then
                ' Has no Where clause, so every row of tabname is returned.
                retvalue = "Select " & retmstr & ",[" & gReSecFld & "] From [" & tabname & "]"
            End If

            DrilFileName = tabname
        Catch ex As Exception

        End Try

        Return retvalue
    End Function

    ''' <summary>
    ''' Wraps value in double quotes and doubles each embedded double quote, so ab"c becomes "ab""c"
    ''' and the quote inside cannot end the literal early.
    ''' </summary>
    Private Shared Function QuoteLiteral(value As String) As String
        Return """" & value.Replace("""", """""") & """"
    End Function

End Class
