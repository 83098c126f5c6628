Option Compare Text

Partial Public Class GlobalVariable1

    Public Shared Function JoinFile1() As String

        Dim StrFld As String = Nothing
        Dim Str As String = Nothing

        StrFld = Replace(gReIncrVal, ",sf." & gReSecFld & " as Sec_" & gReSecFld, Nothing)
        Select Case gReintFld

            Case "Records From Both the Files"

                If JoinFileOperation = "True" Then


                    Dim StrPFName As String = Nothing

                    Try
                        Dim i1 As Integer
                        For i1 = 0 To ArySample.Count - 1 Step 1
                            StrPFName = StrPFName & "pf.[" & ArySample(i1).ToString & "] = sf.[" & ArySample(i1).ToString & "] AND "
                        Next

                        StrPFName = StrPFName.TrimEnd(" ")
                        StrPFName = StrPFName.TrimEnd("D")
                        StrPFName = StrPFName.TrimEnd("N")
                        StrPFName = StrPFName.TrimEnd("A")
                        StrPFName = StrPFName.TrimEnd(" ")
                    Catch ex As Exception

                    End Try
                    Str = "select distinct " + AddSQLQuotes(StrFld) + " from [" + tabname + "] pf, [" + setabname & "] sf where " & StrPFName & ""

                ElseIf JoinFileOperation = "False" Then
                    Dim StrPFName As String = Nothing


                    Try
                        Dim i1 As Integer
                        For i1 = 0 To ArySample.Count - 1 Step 1
                            StrPFName = StrPFName & "pf.[" & ArySample(i1).ToString & "] = sf.[" & ArySample(i1).ToString & "] OR "
                        Next

                        StrPFName = StrPFName.TrimEnd(" ")
                        StrPFName = StrPFName.TrimEnd("R")
                        StrPFName = StrPFName.TrimEnd("O")
                        StrPFName = StrPFName.TrimEnd(" ")

                    Catch ex As Exception

                    End Try
                    Str = "select distinct " + AddSQLQuotes(StrFld) + " from [" + tabname + "] pf, [" + setabname & "] sf where " & StrPFName & ""

                ElseIf JoinFileOperation = "Null" Then

                    Str = " select distinct " + AddSQLQuotes(StrFld) + " from [" + tabname + "] pf, [" + setabname + "] sf where pf." + gReFirstFld + "  = sf." + gReSecFld + ""

                ElseIf JoinFileOperation = "Multiple" Then


                    Dim StrRecord As String = Nothing
                    Dim strPriSecFile As String = Nothing
                    Dim SeletedSheetName As String = Nothing

                    For countrec As Integer = 0 To AryLstSecFile.Count - 1
                        SeletedSheetName = AryLstSecFile(countrec).ToString
                        SeletedSheetName = SeletedSheetName.Replace("$", "")


                        If MulWB = "True" Then
                            StrRecord = StrRecord & "[" & AryLstSecFile(countrec).ToString & "][" & SeletedSheetName & "]" & ","
                            strPriSecFile = strPriSecFile & "pf." & gReFirstFld & " = [" & countrec + 1 & "]." & gReFirstFld & " AND "
                        Else
                            StrRecord = StrRecord & "[" & AryLstSecFile(countrec).ToString & "]" & " [" & countrec + 1 & "]" & ","
                            strPriSecFile = strPriSecFile & "pf." & gReFirstFld & " = [" & countrec + 1 & "]." & gReFirstFld & " AND "
                        End If
                    Next
                    AItem = AItem.replace("$", "")

                    StrRecord = StrRecord.TrimEnd(", ")
                    strPriSecFile = strPriSecFile.TrimEnd(" ")
                    strPriSecFile = strPriSecFile.TrimEnd("D")
                    strPriSecFile = strPriSecFile.TrimEnd("N")
                    strPriSecFile = strPriSecFile.TrimEnd("A")
                    strPriSecFile = strPriSecFile.TrimEnd(" ")
                    If MulWB = "True" Then
                        Str = "Select distinct " + AddSQLQuotes(StrFld) + " from [" + tabname + "] pf, " + StrRecord + " where " & AItem & ""


                    Else
                        Str = "Select distinct " + AddSQLQuotes(StrFld) + " from [" + tabname + "] pf, " + StrRecord + " where " & strPriSecFile & ""

                    End If
                End If

                If Str Is Nothing Then
                    Str = " select distinct " + AddSQLQuotes(StrFld) + " from [" + tabname + "] pf, [" + setabname + "] sf where pf." + gReFirstFld + "  = sf." + gReSecFld + ""
                End If


            Case "Unmatched Records from both Tables"

                If JoinFileOperation = "True" Then

                    Dim StrPFName As String = Nothing
                    Dim StrSFName As String = Nothing

                    Try
                        Dim i1 As Integer
                        For i1 = 0 To ArySample.Count - 1 Step 1
                            StrPFName = StrPFName & "[" & ArySample(i1).ToString & "] Not In (Select [" & ArySample(i1).ToString & "] From [" & setabname & "]) AND "
                            StrSFName = StrSFName & "[" & ArySample(i1).ToString & "] Not In (Select [" & ArySample(i1).ToString & "] From [" & tabname & "]) AND "
                        Next

                        StrPFName = StrPFName.TrimEnd(" ")
                        StrPFName = StrPFName.TrimEnd("D")
                        StrPFName = StrPFName.TrimEnd("N")
                        StrPFName = StrPFName.TrimEnd("A")
                        StrPFName = StrPFName.TrimEnd(" ")

                        StrSFName = StrSFName.TrimEnd(" ")
                        StrSFName = StrSFName.TrimEnd("D")
                        StrSFName = StrSFName.TrimEnd("N")
                        StrSFName = StrSFName.TrimEnd("A")
                        StrSFName = StrSFName.TrimEnd(" ")


                    Catch ex As Exception

                    End Try

                    Str = " Select distinct " + AddSQLQuotes(gReMinVal) + " from [" + tabname + "] pf where " & StrPFName & " UNION " & "Select " + AddSQLQuotes(gReMaxVal) + " from [" + setabname + "] sf where " & StrSFName & ""


                ElseIf JoinFileOperation = "False" Then
                    Dim StrPFName As String = Nothing
                    Dim StrSFName As String = Nothing

                    Try
                        Dim i1 As Integer
                        For i1 = 0 To ArySample.Count - 1 Step 1
                            StrPFName = StrPFName & "[" & ArySample(i1).ToString & "] Not In (Select [" & ArySample(i1).ToString & "] From [" & setabname & "]) OR "
                            StrSFName = StrSFName & "[" & ArySample(i1).ToString & "] Not In (Select [" & ArySample(i1).ToString & "] From [" & tabname & "]) OR "
                        Next

                        StrPFName = StrPFName.TrimEnd(" ")
                        StrPFName = StrPFName.TrimEnd("R")
                        StrPFName = StrPFName.TrimEnd("O")
                        StrPFName = StrPFName.TrimEnd(" ")

                        StrSFName = StrSFName.TrimEnd(" ")
                        StrSFName = StrSFName.TrimEnd("R")
                        StrSFName = StrSFName.TrimEnd("O")
                        StrSFName = StrSFName.TrimEnd(" ")


                    Catch ex As Exception

                    End Try

                    Str = " Select distinct " + AddSQLQuotes(gReMinVal) + " from [" + tabname + "] pf where " & StrPFName & " UNION " & "Select " + AddSQLQuotes(gReMaxVal) + " from [" + setabname + "] sf where " & StrSFName & ""

                ElseIf JoinFileOperation = "Null" Then

                    Str = "Select distinct " + AddSQLQuotes(gReMinVal) + " from [" + tabname + "] pf where " + gReFirstFld + " Not In (select " + gReSecFld + " from [" + setabname + "] sf) UNION Select " + AddSQLQuotes(gReMaxVal) + " from [" + setabname + "] sf where " + gReSecFld + " Not In (select " + gReFirstFld + " from [" + tabname + "] pf)"

                ElseIf JoinFileOperation = "Multiple" Then

                    Dim StrRecord As String = Nothing
                    Dim strPriSecFile As String = Nothing
                    Dim SeletedSheetName As String = Nothing

                    For CouSecFile As Integer = 0 To AryLstSecFile.Count - 1
                        SeletedSheetName = AryLstSecFile(CouSecFile).ToString
                        SeletedSheetName = SeletedSheetName.Replace("$", "")


                        If MulWB = "True" Then
                            StrRecord = StrRecord & "[" & AryLstSecFile(CouSecFile).ToString & "][" & SeletedSheetName & "]" & ","
                            strPriSecFile = strPriSecFile & "pf." & gReFirstFld & " = [" & CouSecFile + 1 & "]." & gReFirstFld & " AND "
                        Else
                            StrRecord = StrRecord & "[" & AryLstSecFile(CouSecFile).ToString & "]" & " [" & CouSecFile + 1 & "]" & ","
                            strPriSecFile = strPriSecFile & "pf." & gReFirstFld & " = [" & CouSecFile + 1 & "]." & gReFirstFld & " AND "
                        End If
                    Next
                    AItem = AItem.replace("$", "")

                    StrRecord = StrRecord.TrimEnd(", ")
                    strPriSecFile = strPriSecFile.TrimEnd(" ")
                    strPriSecFile = strPriSecFile.TrimEnd("D")
                    strPriSecFile = strPriSecFile.TrimEnd("N")
                    strPriSecFile = strPriSecFile.TrimEnd("A")
                    strPriSecFile = strPriSecFile.TrimEnd(" ")


                    If MulWB = "True" Then
                        Str = "Select Distinct * From []"
                        Str = "Select distinct " + AddSQLQuotes(gReMinVal) + " from [" + tabname + "] pf where " + gReFirstFld + " Not In (select " + gReSecFld + " from [" + setabname + "] sf) UNION Select " + gReMaxVal + " from [" + setabname + "] sf where " + gReFirstFld + " Not In (select " + gReFirstFld + " from [" + tabname + "] pf) AND " + gReFirstFld + " Not In (select " + gReFirstFld + " from [" + ThdTable + "] tf) UNION Select " + AddSQLQuotes(StableFlds) + " from [" + ThdTable + "] tf where " + gReFirstFld + " Not In (select " + gReFirstFld + " from [" + tabname + "] pf)"


                    Else

                    End If
                End If

                If Str Is Nothing Then
                    Str = "Select distinct " + AddSQLQuotes(gReMinVal) + " from [" + tabname + "] pf where " + gReFirstFld + " Not In (select " + gReSecFld + " from [" + setabname + "] sf) UNION Select " + AddSQLQuotes(gReMaxVal) + " from [" + setabname + "] sf where " + gReSecFld + " Not In (select " + gReFirstFld + " from [" + tabname + "] pf)"
                End If

            Case "All Primary Files"

                If JoinFileOperation = "True" Then

                    Dim StrPFName As String = Nothing
                    Try
                        Dim i1 As Integer
                        For i1 = 0 To ArySample.Count - 1 Step 1
                            StrPFName = StrPFName & "pf.[" & ArySample(i1).ToString & "] = sf.[" & ArySample(i1).ToString & "] AND "
                        Next

                        StrPFName = StrPFName.TrimEnd(" ")
                        StrPFName = StrPFName.TrimEnd("D")
                        StrPFName = StrPFName.TrimEnd("N")
                        StrPFName = StrPFName.TrimEnd("A")
                        StrPFName = StrPFName.TrimEnd(" ")

                    Catch ex As Exception

                    End Try

                    Str = "SELECT DISTINCT " + AddSQLQuotes(gReMinVal) + " FROM [" + tabname + "] pf WHERE NOT EXISTS( SELECT * FROM [" + setabname + "] sf WHERE " & StrPFName & ")"

                ElseIf JoinFileOperation = "False" Then
                    Dim StrPFName As String = Nothing
                    Try
                        Dim i1 As Integer
                        For i1 = 0 To ArySample.Count - 1 Step 1
                            StrPFName = StrPFName & "pf.[" & ArySample(i1).ToString & "] = sf.[" & ArySample(i1).ToString & "] OR "
                        Next

                        StrPFName = StrPFName.TrimEnd(" ")
                        StrPFName = StrPFName.TrimEnd("R")
                        StrPFName = StrPFName.TrimEnd("O")
                        StrPFName = StrPFName.TrimEnd(" ")


                    Catch ex As Exception

                    End Try

                    Str = "SELECT DISTINCT " + AddSQLQuotes(gReMinVal) + " FROM [" + tabname + "] pf WHERE NOT EXISTS( SELECT * FROM [" + setabname + "] sf WHERE " & StrPFName & ")"


                ElseIf JoinFileOperation = "Null" Then

                    Str = "SELECT DISTINCT " + AddSQLQuotes(gReMinVal) + " FROM [" + tabname + "] pf WHERE NOT EXISTS( SELECT * FROM [" + setabname + "] sf WHERE pf." + gReFirstFld + " = sf." + gReSecFld + " )"

                ElseIf JoinFileOperation = "Multiple" Then

                    Dim StrRecord As String = Nothing
                    Dim strPriSecFile As String = Nothing
                    Dim SeletedSheetName As String = Nothing

                    For CouSecFile As Integer = 0 To AryLstSecFile.Count - 1
                        SeletedSheetName = AryLstSecFile(CouSecFile).ToString
                        SeletedSheetName = SeletedSheetName.Replace("$", "")


                        If MulWB = "True" Then
                            strPriSecFile = strPriSecFile & " NOT EXISTS(Select * FROM [" & AryLstSecFile(CouSecFile).ToString & "][" & CouSecFile + 1 & "] WHERE pf." & gReFirstFld & " = [" & CouSecFile + 1 & "]." & gReSecFld & ") AND "
                        Else
                            strPriSecFile = strPriSecFile & " NOT EXISTS(Select * FROM [" & AryLstSecFile(CouSecFile).ToString & "][" & CouSecFile + 1 & "] WHERE pf." & gReFirstFld & " = [" & CouSecFile + 1 & "]." & gReSecFld & ") AND "
                        End If
                    Next
                    AItem = AItem.replace("$", "")

                    strPriSecFile = strPriSecFile.TrimEnd(" ")
                    strPriSecFile = strPriSecFile.TrimEnd("D")
                    strPriSecFile = strPriSecFile.TrimEnd("N")
                    strPriSecFile = strPriSecFile.TrimEnd("A")
                    strPriSecFile = strPriSecFile.TrimEnd(" ")

                    If MulWB = "True" Then
                        Str = "SELECT DISTINCT " + AddSQLQuotes(gReMinVal) + " FROM [" + tabname + "] pf WHERE " & strPriSecFile & ""
                    End If
                End If

                If Str Is Nothing Then
                    Str = "SELECT DISTINCT " + AddSQLQuotes(gReMinVal) + " FROM [" + tabname + "] pf WHERE NOT EXISTS( SELECT * FROM [" + setabname + "] sf WHERE pf." + gReFirstFld + " = sf." + gReSecFld + " )"
                End If

            Case "All Secondary Files"

                If JoinFileOperation = "True" Then

                    Dim StrPFName As String = Nothing
                    Try
                        Dim i1 As Integer
                        For i1 = 0 To ArySample.Count - 1 Step 1
                            StrPFName = StrPFName & "sf.[" & ArySample(i1).ToString & "] = pf.[" & ArySample(i1).ToString & "] AND "
                        Next

                        StrPFName = StrPFName.TrimEnd(" ")
                        StrPFName = StrPFName.TrimEnd("D")
                        StrPFName = StrPFName.TrimEnd("N")
                        StrPFName = StrPFName.TrimEnd("A")
                        StrPFName = StrPFName.TrimEnd(" ")
                    Catch ex As Exception

                    End Try

                    Str = "SELECT DISTINCT " + AddSQLQuotes(gReMaxVal) + " FROM [" + setabname + "] sf WHERE NOT EXISTS( SELECT * FROM [" + tabname + "] pf WHERE  " & StrPFName & ")"


                ElseIf JoinFileOperation = "False" Then
                    Dim StrPFName As String = Nothing
                    Try
                        Dim i1 As Integer
                        For i1 = 0 To ArySample.Count - 1 Step 1
                            StrPFName = StrPFName & "sf.[" & ArySample(i1).ToString & "] = pf.[" & ArySample(i1).ToString & "] OR "
                        Next

                        StrPFName = StrPFName.TrimEnd(" ")
                        StrPFName = StrPFName.TrimEnd("R")
                        StrPFName = StrPFName.TrimEnd("O")
                        StrPFName = StrPFName.TrimEnd(" ")

                    Catch ex As Exception

                    End Try

                    Str = "SELECT DISTINCT " + AddSQLQuotes(gReMaxVal) + " FROM [" + setabname + "] sf WHERE NOT EXISTS( SELECT * FROM [" + tabname + "] pf WHERE  " & StrPFName & ")"


                ElseIf JoinFileOperation = "Null" Then
                    Str = "SELECT DISTINCT " + AddSQLQuotes(gReMaxVal) + " FROM [" + setabname + "] sf WHERE NOT EXISTS( SELECT * FROM [" + tabname + "] pf WHERE  sf." + gReFirstFld + " = pf." + gReSecFld + ")"

                ElseIf JoinFileOperation = "Multiple" Then


                    Dim strPriSecFile As String = Nothing
                    Dim SeletedSheetName As String = Nothing

                    For CouSecFile As Integer = 0 To AryLstSecFile.Count - 1
                        SeletedSheetName = AryLstSecFile(CouSecFile).ToString
                        SeletedSheetName = SeletedSheetName.Replace("$", "")


                        If MulWB = "True" Then
                            strPriSecFile = strPriSecFile & " NOT EXISTS(Select * FROM [" & AryLstSecFile(CouSecFile).ToString & "][" & CouSecFile + 1 & "] WHERE sf." & gReFirstFld & " = [" & CouSecFile + 1 & "]." & gReSecFld & ") AND "
                        Else
                            strPriSecFile = strPriSecFile & " NOT EXISTS(Select * FROM [" & AryLstSecFile(CouSecFile).ToString & "][" & CouSecFile + 1 & "] WHERE sf." & gReFirstFld & " = [" & CouSecFile + 1 & "]." & gReSecFld & ") AND "
                        End If
                    Next
                    AItem = AItem.replace("$", "")

                    strPriSecFile = strPriSecFile.TrimEnd(" ")
                    strPriSecFile = strPriSecFile.TrimEnd("D")
                    strPriSecFile = strPriSecFile.TrimEnd("N")
                    strPriSecFile = strPriSecFile.TrimEnd("A")
                    strPriSecFile = strPriSecFile.TrimEnd(" ")


                    If MulWB = "True" Then
                        Str = "SELECT DISTINCT * FROM [" + tabname + "] sf WHERE " & strPriSecFile & ""
                    End If
                End If

                If Str Is Nothing Then
                    Str = "SELECT DISTINCT " + AddSQLQuotes(gReMaxVal) + " FROM [" + setabname + "] sf WHERE NOT EXISTS( SELECT * FROM [" + tabname + "] pf WHERE  pf." + gReFirstFld + " = sf." + gReSecFld + " )"
                End If

            Case "All Records in Primary"

                If JoinFileOperation = "True" Then

                    Dim StrPFName As String = Nothing
                    Try
                        Dim i1 As Integer
                        For i1 = 0 To ArySample.Count - 1 Step 1
                            StrPFName = StrPFName & "pf.[" & ArySample(i1).ToString & "] = sf.[" & ArySample(i1).ToString & "] AND "
                        Next

                        StrPFName = StrPFName.TrimEnd(" ")
                        StrPFName = StrPFName.TrimEnd("D")
                        StrPFName = StrPFName.TrimEnd("N")
                        StrPFName = StrPFName.TrimEnd("A")
                        StrPFName = StrPFName.TrimEnd(" ")

                    Catch ex As Exception

                    End Try

                    Str = " select distinct " + AddSQLQuotes(StrFld) + " from [" + tabname + "] pf, [" + setabname + "] sf where pf." + gReFirstFld + "  = sf." + gReSecFld + "  Union SELECT DISTINCT " + AddSQLQuotes(gReMinVal) + ", " & gReMaxVal1 & " FROM [" + tabname + "] pf, [" + setabname + "] sf" & "  WHERE NOT EXISTS( SELECT * FROM [" + setabname + "] sf WHERE " & StrPFName & ") "

                ElseIf JoinFileOperation = "False" Then

                    Dim StrPFName As String = Nothing
                    Try
                        Dim i1 As Integer
                        For i1 = 0 To ArySample.Count - 1 Step 1
                            StrPFName = StrPFName & "pf.[" & ArySample(i1).ToString & "] = sf.[" & ArySample(i1).ToString & "] OR "
                        Next

                        StrPFName = StrPFName.TrimEnd(" ")
                        StrPFName = StrPFName.TrimEnd("R")
                        StrPFName = StrPFName.TrimEnd("O")
                        StrPFName = StrPFName.TrimEnd(" ")


                    Catch ex As Exception

                    End Try

                    Str = " select distinct " + AddSQLQuotes(StrFld) + " from [" + tabname + "] pf, [" + setabname + "] sf where pf." + gReFirstFld + "  = sf." + gReSecFld + "  Union SELECT DISTINCT " + AddSQLQuotes(gReMinVal) + ", " & gReMaxVal1 & " FROM [" + tabname + "] pf, [" + setabname + "] sf" & "   WHERE NOT EXISTS( SELECT * FROM [" + setabname + "] sf WHERE " & StrPFName & ") "

                ElseIf JoinFileOperation = "Null" Then

                    Str = " select distinct " + AddSQLQuotes(StrFld) + " from [" + tabname + "] pf, [" + setabname + "] sf where pf." + gReFirstFld + "  = sf." + gReSecFld + "  Union SELECT DISTINCT " + AddSQLQuotes(gReMinVal) + ", " & gReMaxVal1 & " FROM [" + tabname + "] pf, [" + setabname + "] sf" & "   WHERE NOT EXISTS( SELECT * FROM [" + setabname + "] sf WHERE pf." + gReFirstFld + " = sf." + gReSecFld + ") "


                ElseIf JoinFileOperation = "Multiple" Then

                    Dim StrRecord As String = Nothing
                    Dim strPriSecFile As String = Nothing
                    Dim SeletedSheetName As String = Nothing

                    Try
                        gReFirstFld = gReFirstFld.Replace("[", "")
                        gReFirstFld = gReFirstFld.Replace("]", "")
                        gReSecFld = gReSecFld.Replace("[", "")
                        gReSecFld = gReSecFld.Replace("]", "")

                    Catch ex As Exception

                    End Try


                    For CouSecFile As Integer = 0 To AryLstSecFile.Count - 1
                        SeletedSheetName = AryLstSecFile(CouSecFile).ToString
                        SeletedSheetName = SeletedSheetName.Replace("$", "")


                        If MulWB = "True" Then
                            StrRecord = StrRecord & "[" & AryLstSecFile(CouSecFile).ToString & "]" & "[" & CouSecFile + 1 & "]" & ","
                            strPriSecFile = strPriSecFile & "pf.[" & gReFirstFld & "] = [" & CouSecFile + 1 & "].[" & gReSecFld & "] AND "
                        Else
                            StrRecord = StrRecord & "[" & AryLstSecFile(CouSecFile).ToString & "]" & "[" & CouSecFile + 1 & "]" & ","
                            strPriSecFile = strPriSecFile & "pf.[" & gReFirstFld & "] = [" & CouSecFile + 1 & "].[" & gReFirstFld & "] AND "

                        End If
                    Next
                    AItem = AItem.replace("$", "")

                    StrRecord = StrRecord.TrimEnd(", ")
                    strPriSecFile = strPriSecFile.TrimEnd(" ")
                    strPriSecFile = strPriSecFile.TrimEnd("D")
                    strPriSecFile = strPriSecFile.TrimEnd("N")
                    strPriSecFile = strPriSecFile.TrimEnd("A")
                    strPriSecFile = strPriSecFile.TrimEnd(" ")

                    If MulWB = "True" Then
                        Str = "SELECT DISTINCT * FROM [" + tabname + "] pf, " + StrRecord + " WHERE " + strPriSecFile + ""
                    End If

                End If

                If Str Is Nothing Then
                    Str = " select distinct " + AddSQLQuotes(StrFld) + " from [" + tabname + "] pf, [" + setabname + "] sf where pf." + gReFirstFld + "  = sf." + gReSecFld + "  Union SELECT DISTINCT " + AddSQLQuotes(gReMinVal) + ", " & gReMaxVal1 & " FROM [" + tabname + "] pf, [" + setabname + "] sf" & "   WHERE NOT EXISTS( SELECT * FROM [" + setabname + "] sf WHERE pf." + gReFirstFld + " = sf." + gReSecFld + ") "
                End If

            Case "All Records in Both Files"

                If JoinFileOperation = "True" Then

                    Dim StrPFName As String = Nothing
                    Try
                        Dim i1 As Integer
                        For i1 = 0 To ArySample.Count - 1 Step 1
                            StrPFName = StrPFName & "sf.[" & ArySample(i1).ToString & "] = pf.[" & ArySample(i1).ToString & "] AND "
                        Next

                        StrPFName = StrPFName.TrimEnd(" ")
                        StrPFName = StrPFName.TrimEnd("D")
                        StrPFName = StrPFName.TrimEnd("N")
                        StrPFName = StrPFName.TrimEnd("A")
                        StrPFName = StrPFName.TrimEnd(" ")

                    Catch ex As Exception

                    End Try

                    Str = "Select distinct " + AddSQLQuotes(StrFld) + " from [" + tabname + "] pf, [" + setabname + "] sf where pf." + gReFirstFld + "  = sf." + gReSecFld + "  Union SELECT DISTINCT " + AddSQLQuotes(gReMinVal) + ", " & gReMaxVal1 & " FROM [" + tabname + "] pf, [" + setabname + "] sf" & "   WHERE NOT EXISTS( SELECT * FROM [" + setabname + "] sf WHERE pf." + gReFirstFld + " = sf." + gReSecFld + ") " & "Union SELECT distinct " + gReMinVal1 + "," + AddSQLQuotes(gReMaxVal) + "  from [" + tabname + "] as [pf],[" + setabname + "] as [sf] WHERE NOT EXISTS( SELECT * FROM [" + tabname + "] pf WHERE " & StrPFName & ") "


                ElseIf JoinFileOperation = "False" Then
                    Dim StrPFName As String = Nothing
                    Try
                        Dim i1 As Integer
                        For i1 = 0 To ArySample.Count - 1 Step 1
                            StrPFName = StrPFName & "sf.[" & ArySample(i1).ToString & "] = pf.[" & ArySample(i1).ToString & "] OR "
                        Next

                        StrPFName = StrPFName.TrimEnd(" ")
                        StrPFName = StrPFName.TrimEnd("R")
                        StrPFName = StrPFName.TrimEnd("O")
                        StrPFName = StrPFName.TrimEnd(" ")

                    Catch ex As Exception

                    End Try

                    Str = " select distinct " + AddSQLQuotes(StrFld) + " from [" + tabname + "] pf, [" + setabname + "] sf where pf." + gReFirstFld + "  = sf." + gReSecFld + "  Union SELECT DISTINCT " + AddSQLQuotes(gReMinVal) + ", " & gReMaxVal1 & " FROM [" + tabname + "] pf, [" + setabname + "] sf" & "   WHERE NOT EXISTS( SELECT * FROM [" + setabname + "] sf WHERE pf." + gReFirstFld + " = sf." + gReSecFld + ") " & "Union SELECT distinct " + gReMinVal1 + "," + AddSQLQuotes(gReMaxVal) + "  from [" + tabname + "] as [pf],[" + setabname + "] as [sf] WHERE NOT EXISTS( SELECT * FROM [" + tabname + "] pf WHERE " & StrPFName & ") "

                ElseIf JoinFileOperation = "Null" Then
                    Str = "Select distinct * From [" + tabname + "] UNION Select distinct * From [" + setabname + "]"

                ElseIf JoinFileOperation = "Multiple" Then

                    Dim StrRecord As String = Nothing
                    Dim SeletedSheetName As String = Nothing

                    For CouSecFile As Integer = 0 To AryLstSecFile.Count - 1
                        SeletedSheetName = AryLstSecFile(CouSecFile).ToString
                        SeletedSheetName = SeletedSheetName.Replace("$", "")


                        If MulWB = "True" Then
                            StrRecord = StrRecord & " Select distinct * from [" & AryLstSecFile(CouSecFile).ToString & "]" & " UNION "
                        Else
                            StrRecord = StrRecord & " Select distinct * from [" & AryLstSecFile(CouSecFile).ToString & "]" & " UNION "
                        End If
                    Next
                    AItem = AItem.replace("$", "")

                    StrRecord = StrRecord.TrimEnd(" ")
                    StrRecord = StrRecord.TrimEnd("N")
                    StrRecord = StrRecord.TrimEnd("O")
                    StrRecord = StrRecord.TrimEnd("I")
                    StrRecord = StrRecord.TrimEnd("N")
                    StrRecord = StrRecord.TrimEnd("U")
                    StrRecord = StrRecord.TrimEnd(" ")

                    If MulWB = "True" Then
                        Str = "SELECT DISTINCT * FROM [" + tabname + "] UNION " & StrRecord & ""
                    End If
                End If

            Case "Consolidate All Workbook"

                Dim StrRecord As String = Nothing
                Dim SeletedSheetName As String = Nothing
                Dim Mulsht As String = Nothing

                Try
                    For CouSecFile As Integer = 0 To ShtNo.Count - 1
                        SeletedSheetName = ShtNo(CouSecFile).ToString & "$"
                        Mulsht = CouSecFile + 1
                        StrRecord = StrRecord & "[" & SeletedSheetName & "]" & "[" & Mulsht & "]" & ","
                    Next

                    StrRecord = StrRecord.TrimEnd(",")

                    AItem1 = AItem1.TrimEnd(" ")
                    AItem1 = AItem1.TrimEnd("D")
                    AItem1 = AItem1.TrimEnd("N")
                    AItem1 = AItem1.TrimEnd("A")
                    AItem1 = AItem1.TrimEnd(" ")
                Catch ex As Exception

                End Try
                Str = "Select distinct * from " & StrRecord & " where " & AItem1 & ""

            Case "Consolidate All Workbook1"

                Dim StrRecord1 As String = Nothing
                Dim SeletedSheetName1 As String = Nothing
                Dim Mulsht As String = Nothing

                Try
                    For CouSecFile As Integer = 0 To ShtNo.Count - 1
                        SeletedSheetName1 = ShtNo(CouSecFile).ToString & "$"
                        Mulsht = CouSecFile + 1
                        StrRecord1 = StrRecord1 & "[" & SeletedSheetName1 & "]" & "[" & Mulsht & "]" & ","
                    Next

                    StrRecord1 = StrRecord1.TrimEnd(",")

                    AItem1 = AItem1.TrimEnd(" ")
                    AItem1 = AItem1.TrimEnd("D")
                    AItem1 = AItem1.TrimEnd("N")
                    AItem1 = AItem1.TrimEnd("A")
                    AItem1 = AItem1.TrimEnd(" ")
                Catch ex As Exception

                End Try
                Str = "Select distinct * from " & StrRecord1 & " where " & AItem1 & ""


            Case "Consolidate All Workbook2"

                Dim StrRecord2 As String = Nothing
                Dim SeletedSheetName2 As String = Nothing
                Dim Mulsht As String = Nothing

                Try
                    gReFirstFld = gReFirstFld.Replace("[", "")
                    gReFirstFld = gReFirstFld.Replace("]", "")
                    gReSecFld = gReSecFld.Replace("[", "")
                    gReSecFld = gReSecFld.Replace("]", "")

                Catch ex As Exception

                End Try
                Try
                    For CouSecFile As Integer = 0 To ShtNo.Count - 1
                        If ActShtName = ShtNo(CouSecFile).ToString Then
                            Continue For
                        Else
                            SeletedSheetName2 = ShtNo(CouSecFile).ToString & "$"
                            Mulsht = CouSecFile + 1
                            StrRecord2 = StrRecord2 & "NOT EXISTS(Select * FROM [" & SeletedSheetName2 & "][" & Mulsht & "] WHERE pf.[" & "Pri_" & gReFirstFld & "] = [" & Mulsht & "].[" & "Pri_" & gReSecFld & "]) AND "
                        End If
                    Next

                    StrRecord2 = StrRecord2.TrimEnd(" ")
                    StrRecord2 = StrRecord2.TrimEnd("D")
                    StrRecord2 = StrRecord2.TrimEnd("N")
                    StrRecord2 = StrRecord2.TrimEnd("A")
                    StrRecord2 = StrRecord2.TrimEnd(" ")
                Catch ex As Exception

                End Try

                ActShtName = "[" & ActShtName & "$] pf"
                Str = "Select distinct * from " & ActShtName & " Where " & StrRecord2 & ""

            Case "Consolidate All Workbook3"

                Dim StrRecord3 As String = Nothing
                Dim SeletedSheetName3 As String = Nothing
                Dim Mulsht As String = Nothing

                Try
                    gReFirstFld = gReFirstFld.Replace("[", "")
                    gReFirstFld = gReFirstFld.Replace("]", "")
                    gReSecFld = gReSecFld.Replace("[", "")
                    gReSecFld = gReSecFld.Replace("]", "")

                Catch ex As Exception

                End Try
                Try
                    For CouSecFile As Integer = 0 To ShtNo.Count - 1
                        If ActShtName = ShtNo(CouSecFile).ToString Then
                            Continue For
                        Else
                            SeletedSheetName3 = ShtNo(CouSecFile).ToString & "$"
                            Mulsht = CouSecFile + 1
                            StrRecord3 = StrRecord3 & "NOT EXISTS(Select * FROM [" & SeletedSheetName3 & "][" & Mulsht & "] WHERE sf.[" & gReFirstFld & "] = [" & Mulsht & "].[" & gReSecFld & "]) AND "
                        End If
                    Next

                    StrRecord3 = StrRecord3.TrimEnd(" ")
                    StrRecord3 = StrRecord3.TrimEnd("D")
                    StrRecord3 = StrRecord3.TrimEnd("N")
                    StrRecord3 = StrRecord3.TrimEnd("A")
                    StrRecord3 = StrRecord3.TrimEnd(" ")
                Catch ex As Exception

                End Try

                ActShtName = "[" & ActShtName & "$] sf"
                Str = "Select distinct * from " & ActShtName & " Where " & StrRecord3 & ""

            Case "Consolidate All Workbook4"

                Dim StrRecord4 As String = Nothing
                Dim strPriSecFile4 As String = Nothing
                Dim SeletedSheetName4 As String = Nothing
                Dim Mulsht As String = Nothing

                Try
                    gReFirstFld = gReFirstFld.Replace("[", "")
                    gReFirstFld = gReFirstFld.Replace("]", "")
                    gReSecFld = gReSecFld.Replace("[", "")
                    gReSecFld = gReSecFld.Replace("]", "")

                Catch ex As Exception

                End Try
                Try
                    For CouSecFile As Integer = 0 To ShtNo.Count - 1
                        If ActShtName = ShtNo(CouSecFile).ToString Then
                            Continue For
                        Else
                            SeletedSheetName4 = ShtNo(CouSecFile).ToString & "$"

                            Mulsht = CouSecFile + 1

                            StrRecord4 = StrRecord4 & "[" & SeletedSheetName4 & "]" & "[" & Mulsht & "]" & ","
                            strPriSecFile4 = strPriSecFile4 & "pf.[Pri_" & gReFirstFld & "] = [" & Mulsht & "].[Pri_" & gReSecFld & "] AND "
                        End If
                    Next


                    StrRecord4 = StrRecord4.TrimEnd(",")
                    strPriSecFile4 = strPriSecFile4.TrimEnd(" ")
                    strPriSecFile4 = strPriSecFile4.TrimEnd("D")
                    strPriSecFile4 = strPriSecFile4.TrimEnd("N")
                    strPriSecFile4 = strPriSecFile4.TrimEnd("A")
                    strPriSecFile4 = strPriSecFile4.TrimEnd(" ")
                Catch ex As Exception

                End Try

                Try
                    AItem1 = AItem1.TrimEnd(" ")
                    AItem1 = AItem1.TrimEnd("D")
                    AItem1 = AItem1.TrimEnd("N")
                    AItem1 = AItem1.TrimEnd("A")
                    AItem1 = AItem1.TrimEnd(" ")
                Catch ex As Exception

                End Try
                ActShtName = "[" & ActShtName & "$] pf"
                Str = "Select distinct * from " & ActShtName & " , " & StrRecord4 & " Where " & AItem1 & ""


            Case "Consolidate All Workbook5"

                Dim StrRecord5 As String = Nothing
                Dim SeletedSheetName5 As String = Nothing
                Dim Mulsht As String = Nothing
                Try
                    For CouSecFile As Integer = 0 To ShtNo.Count - 1
                        If ActShtName = ShtNo(CouSecFile).ToString Then
                            Continue For
                        Else
                            SeletedSheetName5 = ShtNo(CouSecFile).ToString & "$"

                            Mulsht = CouSecFile + 1

                            StrRecord5 = StrRecord5 & "Select distinct * from [" & SeletedSheetName5 & "]" & " UNION "
                        End If
                    Next


                    StrRecord5 = StrRecord5.TrimEnd(" ")
                    StrRecord5 = StrRecord5.TrimEnd("N")
                    StrRecord5 = StrRecord5.TrimEnd("O")
                    StrRecord5 = StrRecord5.TrimEnd("I")
                    StrRecord5 = StrRecord5.TrimEnd("N")
                    StrRecord5 = StrRecord5.TrimEnd("U")
                    StrRecord5 = StrRecord5.TrimEnd(" ")
                Catch ex As Exception

                End Try


                ActShtName = "[" & ActShtName & "$]"
                Str = "Select distinct * from " & ActShtName & " UNION " & StrRecord5 & ""

        End Select

        GFName = "JoinSheets"
        Return Str
    End Function
End Class
