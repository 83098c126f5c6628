Option Compare Text
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.VisualBasic.ApplicationServices
Partial Public Class Server_Connection

#Region "Quick Summarize"
    Shared Function QuickSummarize() As String

        Dim ssql As String = Nothing
        Dim fields As String = Nothing
        Dim Grp_fields As String = Nothing
        If DisplayFlds = Nothing Then
            fields = ""
        Else
            fields = "," & DisplayFlds
        End If
        If DisplayGrpFlds = Nothing Then
            Grp_fields = ""
        Else
            Grp_fields = DisplayGrpFlds & ","
        End If
        If Display_Condition = "Default" Then
            If gReSecFld = "" Then
                Dim fld As String = gReFirstFld
                fld = fld.Replace("[", "")
                fld = fld.Replace("]", "")
                If gReGroupBy = Nothing Then
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"
                        Else
                            ssql = "Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"
                        End If
                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"
                        Else
                            ssql = "Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"
                        End If
                    End If
                Else
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"
                        Else
                            ssql = "Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"
                        End If
                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"
                        Else
                            ssql = "Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"
                        End If
                    End If
                End If
            Else
                If gReGroupBy = Nothing Then
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select " & gReFirstFld & "," & gReSecFld & " " & fields & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"
                        Else
                            ssql = "Select " & gReFirstFld & "," & gReSecFld & " " & fields & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"
                        End If

                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select " & gReFirstFld & "," & gReSecFld & " " & fields & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"
                        Else
                            ssql = "Select " & gReFirstFld & "," & gReSecFld & " " & fields & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"
                        End If

                    End If
                Else
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select " & gReFirstFld & "," & gReSecFld & "," & gReGroupByQry & " " & fields & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"
                        Else
                            ssql = "Select " & gReFirstFld & "," & gReSecFld & "," & gReGroupByQry & " " & fields & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc"
                        End If

                    ElseIf Align_Format = "No" Then

                        If ClassifyDiff = Nothing Then
                            ssql = "Select " & gReFirstFld & "," & gReSecFld & "," & gReGroupByQry & " " & fields & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"
                        Else
                            ssql = "Select " & gReFirstFld & "," & gReSecFld & "," & gReGroupByQry & " " & fields & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc"
                        End If

                    End If
                End If
            End If

        ElseIf Display_Condition = "ResultForm" Then
            If gReSecFld = "" Then
                Dim fld As String = gReFirstFld
                fld = fld.Replace("[", "")
                fld = fld.Replace("]", "")
                If gReGroupBy = Nothing Then
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select * From (Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""
                        Else
                            ssql = "Select * From (Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "]" & fields & " ," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""
                        End If

                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select * From (Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""
                        Else
                            ssql = "Select * From (Select " & gReFirstFld & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""
                        End If
                    End If
                Else
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & " ,Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & " FROM [" & Svr_gReTblNo & "]  group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""
                        Else
                            ssql = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & " ," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""
                        End If
                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""
                        Else
                            ssql = "Select * From (Select " & gReFirstFld & "," & gReGroupByQry & ",Count(IsNull(" & gReFirstFld & ")) As [Cnt_" & fld & "] " & fields & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""
                        End If

                    End If
                End If
            Else
                If gReGroupBy = Nothing Then
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select * From (Select " & gReFirstFld & "," & gReSecFld & " " & fields & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""
                        Else
                            ssql = "Select * From (Select " & gReFirstFld & "," & gReSecFld & fields & " ," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""
                        End If
                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select * From (Select " & gReFirstFld & "," & gReSecFld & " " & fields & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""
                        Else
                            ssql = "Select * From (Select " & gReFirstFld & "," & gReSecFld & " " & fields & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""
                        End If
                    End If
                Else
                    If Align_Format = "Yes" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select * From (Select " & gReFirstFld & "," & gReSecFld & "," & gReGroupByQry & " " & fields & " FROM [" & Svr_gReTblNo & "]  group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""
                        Else
                            ssql = "Select * From (Select " & gReFirstFld & "," & gReSecFld & "," & gReGroupByQry & " " & fields & " ," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Asc) As Table1 " & gReActualcond & ""
                        End If
                    ElseIf Align_Format = "No" Then
                        If ClassifyDiff = Nothing Then
                            ssql = "Select * From (Select " & gReFirstFld & "," & gReSecFld & "," & gReGroupByQry & " " & fields & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""
                        Else
                            ssql = "Select * From (Select " & gReFirstFld & "," & gReSecFld & "," & gReGroupByQry & " " & fields & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] group by " & Grp_fields & " " & gReGroupBy & " " & gReFirstFld & " Order by " & gReMinVal & " Desc) As Table1 " & gReActualcond & ""
                        End If
                    End If
                End If
            End If
        End If
        DrilFileName = tabname
        GFName = "QuickSummarise"
        Return ssql.ToString()
    End Function

#End Region

#Region "KeyField Summarize"
    Shared Function KeyfieldSummarize() As String
        Dim ssql As String
        If gReGroupBy = Nothing Then
            If ClassifyDiff = Nothing Then
                ssql = "Select " & gReFirstFld & "," & gReSecFld & " FROM [" & Svr_gReTblNo & "]  " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & "  " & gReintFld & ""
            Else
                ssql = "Select " & gReFirstFld & "," & gReSecFld & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "]  " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & "  " & gReintFld & ""
            End If
        Else
            If ClassifyDiff = Nothing Then
                ssql = "Select " & gReFirstFld & "," & gReSecFld & "," & gReGroupByQry & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & "  order by " & gReFirstFld & "  " & gReintFld & ""
            Else
                ssql = "Select " & gReFirstFld & "," & gReSecFld & "," & gReGroupByQry & "," & ClassifyDiff & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & gReGroupBy & " " & gReFirstFld & "  order by " & gReFirstFld & "  " & gReintFld & ""
            End If
        End If

        DrilFileName = Svr_gReTblNo
        GFName = "KeySummarise"
        Return ssql.ToString()
    End Function

#End Region

End Class
