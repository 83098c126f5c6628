Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_ClusterAnalysisResult
    Inherits Form

#Region "Ds_All"
    Private Sub AllSummary()

        Dim sQry As String = Nothing
        P_Re1 = Nothing
        P_Re2 = Nothing
        P_Re3 = Nothing
        P_Re4 = Nothing
        P_Re5 = Nothing
        P_Re6 = Nothing
        P_Re7 = Nothing
        P_Re8 = Nothing
        P_Re9 = Nothing
        P_Re10 = Nothing
        P_Re11 = Nothing
        P_Re12 = Nothing
        P_Re13 = Nothing
        P_Re14 = Nothing
        P_Re15 = Nothing
        P_Re16 = Nothing
        P_Re17 = Nothing
        P_Re18 = Nothing

        S_Re1 = Nothing
        S_Re2 = Nothing
        S_Re3 = Nothing
        S_Re4 = Nothing
        S_Re5 = Nothing
        S_Re6 = Nothing
        S_Re7 = Nothing
        S_Re8 = Nothing
        S_Re9 = Nothing
        S_Re10 = Nothing
        S_Re11 = Nothing
        S_Re12 = Nothing
        S_Re13 = Nothing
        S_Re14 = Nothing
        S_Re15 = Nothing
        S_Re16 = Nothing
        S_Re17 = Nothing
        S_Re18 = Nothing

        Try
            P_Re1 = Perc_Ary_StartVal(0)
        Catch ex As Exception
        End Try
        Try
            P_Re2 = Perc_Ary_EndVal(0)
        Catch ex As Exception
        End Try

        Try
            P_Re3 = Perc_Ary_StartVal(1)
        Catch ex As Exception
        End Try
        Try
            P_Re4 = Perc_Ary_EndVal(1)
        Catch ex As Exception
        End Try

        Try
            P_Re5 = Perc_Ary_StartVal(2)
        Catch ex As Exception
        End Try
        Try
            P_Re6 = Perc_Ary_EndVal(2)
        Catch ex As Exception
        End Try

        Try
            P_Re7 = Perc_Ary_StartVal(3)
        Catch ex As Exception
        End Try
        Try
            P_Re8 = Perc_Ary_EndVal(3)
        Catch ex As Exception
        End Try

        Try
            P_Re9 = Perc_Ary_StartVal(4)
        Catch ex As Exception
        End Try
        Try
            P_Re10 = Perc_Ary_EndVal(4)
        Catch ex As Exception
        End Try

        Try
            P_Re11 = Perc_Ary_StartVal(5)
        Catch ex As Exception
        End Try
        Try
            P_Re12 = Perc_Ary_EndVal(5)
        Catch ex As Exception
        End Try

        Try
            P_Re13 = Perc_Ary_StartVal(6)
        Catch ex As Exception
        End Try
        Try
            P_Re14 = Perc_Ary_EndVal(6)
        Catch ex As Exception
        End Try

        Try
            P_Re15 = Perc_Ary_StartVal(7)
        Catch ex As Exception
        End Try
        Try
            P_Re16 = Perc_Ary_EndVal(7)
        Catch ex As Exception
        End Try

        Try
            P_Re17 = Perc_Ary_StartVal(8)
        Catch ex As Exception
        End Try
        Try
            P_Re18 = Perc_Ary_EndVal(8)
        Catch ex As Exception
        End Try

        Try
            S_Re1 = Perc_Ary_StartVal1(0)
        Catch ex As Exception
        End Try
        Try
            S_Re2 = Perc_Ary_EndVal1(0)
        Catch ex As Exception
        End Try

        Try
            S_Re3 = Perc_Ary_StartVal1(1)
        Catch ex As Exception
        End Try
        Try
            S_Re4 = Perc_Ary_EndVal1(1)
        Catch ex As Exception
        End Try

        Try
            S_Re5 = Perc_Ary_StartVal1(2)
        Catch ex As Exception
        End Try
        Try
            S_Re6 = Perc_Ary_EndVal1(2)
        Catch ex As Exception
        End Try


        Try
            S_Re7 = Perc_Ary_StartVal1(3)
        Catch ex As Exception
        End Try
        Try
            S_Re8 = Perc_Ary_EndVal1(3)
        Catch ex As Exception
        End Try

        Try
            S_Re9 = Perc_Ary_StartVal1(4)
        Catch ex As Exception
        End Try
        Try
            S_Re10 = Perc_Ary_EndVal1(4)
        Catch ex As Exception
        End Try

        Try
            S_Re11 = Perc_Ary_StartVal1(5)
        Catch ex As Exception
        End Try
        Try
            S_Re12 = Perc_Ary_EndVal1(5)
        Catch ex As Exception
        End Try

        Try
            S_Re13 = Perc_Ary_StartVal1(6)
        Catch ex As Exception
        End Try
        Try
            S_Re14 = Perc_Ary_EndVal1(6)
        Catch ex As Exception
        End Try

        Try
            S_Re15 = Perc_Ary_StartVal1(7)
        Catch ex As Exception
        End Try
        Try
            S_Re16 = Perc_Ary_EndVal1(7)
        Catch ex As Exception
        End Try

        Try
            S_Re17 = Perc_Ary_StartVal1(8)
        Catch ex As Exception
        End Try
        Try
            S_Re18 = Perc_Ary_EndVal1(8)
        Catch ex As Exception
        End Try

        Dim sSel As String = Nothing
        Dim Cmd As OleDbParameter() = Nothing

        Ds_All = New DataSet
        If gCFClusterOptions = "Details" Then
        ElseIf gCFClusterOptions = "Summary" Then
            If Svr_sCAAT_Active = False Then

                If gReGroupBy = Nothing Then
                    sQry = "Select 'C 1.1 To C 1.9' as C_Identifier," + gReMinVal + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re1) + " And " + gReFirstFld + " <= " + CStr(P_Re2) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + " " + SelectFlds2GroupBy + " Union All " _
                            + "Select 'C 2.1 To C 2.9' as C_Identifier," + gReMinVal + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re3) + " And " + gReFirstFld + " <= " + CStr(P_Re4) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + " " + SelectFlds2GroupBy + " Union All " _
                            + "Select 'C 3.1 To C 3.9' as C_Identifier," + gReMinVal + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re5) + " And " + gReFirstFld + " <= " + CStr(P_Re6) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + " " + SelectFlds2GroupBy + " Union All " _
                            + "Select 'C 4.1 To C 4.9' as C_Identifier," + gReMinVal + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re7) + " And " + gReFirstFld + " <= " + CStr(P_Re8) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + " " + SelectFlds2GroupBy + " Union All " _
                            + "Select 'C 5.1 To C 5.9' as C_Identifier," + gReMinVal + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re9) + " And " + gReFirstFld + " <= " + CStr(P_Re10) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + " " + SelectFlds2GroupBy + " Union All " _
                            + "Select 'C 6.1 To C 6.9' as C_Identifier," + gReMinVal + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re11) + " And " + gReFirstFld + " <= " + CStr(P_Re12) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + " " + SelectFlds2GroupBy + " Union All " _
                            + "Select 'C 7.1 To C 7.9' as C_Identifier," + gReMinVal + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re13) + " And " + gReFirstFld + " <= " + CStr(P_Re14) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + " " + SelectFlds2GroupBy + " Union All " _
                            + "Select 'C 8.1 To C 8.9' as C_Identifier," + gReMinVal + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re15) + " And " + gReFirstFld + " <= " + CStr(P_Re16) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + " " + SelectFlds2GroupBy + " Union All " _
                            + "Select 'C 9.1 To C 9.9' as C_Identifier," + gReMinVal + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re17) + " And " + gReFirstFld + " <= " + CStr(P_Re18) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + " " + SelectFlds2GroupBy + " "

                Else
                    sQry = "Select 'C 1.1 To C 1.9' as C_Identifier," + gReMinVal + "," + gReGroupBy.TrimEnd(",") + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re1) + " And " + gReFirstFld + " <= " + CStr(P_Re2) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re1) + " and " + gReFirstFld + " <= " + CStr(P_Re2) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + "," + gReGroupBy.TrimEnd(",") + " " + SelectFlds2GroupBy + " Union All Select 'C 2.1 To C 2.9' as C_Identifier," + gReMinVal + "," + gReGroupBy.TrimEnd(",") + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re3) + " And " + gReFirstFld + " <= " + CStr(P_Re4) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re3) + " and " + gReFirstFld + " <= " + CStr(P_Re4) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + "," + gReGroupBy.TrimEnd(",") + " " + SelectFlds2GroupBy + " Union All Select 'C 3.1 To C 3.9' as C_Identifier," + gReMinVal + "," + gReGroupBy.TrimEnd(",") + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re5) + " And " + gReFirstFld + " <= " + CStr(P_Re6) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re5) + " and " + gReFirstFld + " <= " + CStr(P_Re6) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + "," + gReGroupBy.TrimEnd(",") + " " + SelectFlds2GroupBy + " Union All Select 'C 4.1 To C 4.9' as C_Identifier," + gReMinVal + "," + gReGroupBy.TrimEnd(",") + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re7) + " And " + gReFirstFld + " <= " + CStr(P_Re8) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re7) + " and " + gReFirstFld + " <= " + CStr(P_Re8) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + "," + gReGroupBy.TrimEnd(",") + " " + SelectFlds2GroupBy + " Union All Select 'C 5.1 To C 5.9' as C_Identifier," + gReMinVal + "," + gReGroupBy.TrimEnd(",") + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re9) + " And " + gReFirstFld + " <= " + CStr(P_Re10) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re9) + " and " + gReFirstFld + " <= " + CStr(P_Re10) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + "," + gReGroupBy.TrimEnd(",") + " " + SelectFlds2GroupBy + " Union All Select 'C 6.1 To C 6.9' as C_Identifier," + gReMinVal + "," + gReGroupBy.TrimEnd(",") + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re11) + " And " + gReFirstFld + " <= " + CStr(P_Re12) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re11) + " and " + gReFirstFld + " <= " + CStr(P_Re12) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + "," + gReGroupBy.TrimEnd(",") + " " + SelectFlds2GroupBy + " Union All Select 'C 7.1 To C 7.9' as C_Identifier," + gReMinVal + "," + gReGroupBy.TrimEnd(",") + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re13) + " And " + gReFirstFld + " <= " + CStr(P_Re14) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re13) + " and " + gReFirstFld + " <= " + CStr(P_Re14) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + "," + gReGroupBy.TrimEnd(",") + " " + SelectFlds2GroupBy + " Union All Select 'C 8.1 To C 8.9' as C_Identifier," + gReMinVal + "," + gReGroupBy.TrimEnd(",") + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re15) + " And " + gReFirstFld + " <= " + CStr(P_Re16) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re15) + " and " + gReFirstFld + " <= " + CStr(P_Re16) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + "," + gReGroupBy.TrimEnd(",") + " " + SelectFlds2GroupBy + " Union All Select 'C 9.1 To C 9.9' as C_Identifier," + gReMinVal + "," + gReGroupBy.TrimEnd(",") + ", " &
                            "Count (" + gReFirstFld + ") As Count_PS, " &
                            "Sum (" + gReFirstFld + ") As Sum_Pri_Fld," &
                            "Sum (" + gReSecFld + ") As Sum_Sec_Fld " + SelectFlds2Display + " from [" + tabname + "] WHERE " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re1) + " And " + gReSecFld + " <= " + CStr(S_Re2) + ") Or " + gReFirstFld + " >= " + CStr(P_Re17) + " And " + gReFirstFld + " <= " + CStr(P_Re18) + " And (" + gReSecFld + " >= " + CStr(S_Re3) + " And " + gReSecFld + " <= " + CStr(S_Re4) + ") Or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re5) + " and " + gReSecFld + " <= " + CStr(S_Re6) + ") or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re7) + " and " + gReSecFld + " <= " + CStr(S_Re8) + ") or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re9) + " and " + gReSecFld + " <= " + CStr(S_Re10) + ") or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re11) + " and " + gReSecFld + " <= " + CStr(S_Re12) + ") or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re13) + " and " + gReSecFld + " <= " + CStr(S_Re14) + ") or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re15) + " and " + gReSecFld + " <= " + CStr(S_Re16) + ") or " + gReFirstFld + " >= " + CStr(P_Re17) + " and " + gReFirstFld + " <= " + CStr(P_Re18) + " and (" + gReSecFld + " >= " + CStr(S_Re17) + " and " + gReSecFld + " <= " + CStr(S_Re18) + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " group by " + gReMinVal1 + "," + gReGroupBy.TrimEnd(",") + " " + SelectFlds2GroupBy + " "

                End If

                Dim sCond As String = Replace(gReActualcond, "WHERE", " and ", 1, 1)
                sQry = sQry.Replace(" from [" + tabname + "] WHERE ", " from [" + tabname + "] WHERE (").Replace(") " + sCond + " group by ", ")) " + sCond + " group by ")

                Dim Ole_Cmd_All As OleDb.OleDbCommand = Nothing
                Dim Ole_Da_All As OleDb.OleDbDataAdapter = Nothing
                Dim Ole_Con_All As OleDb.OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Ole_Con_All = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        Ole_Con_All = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Ole_Con_All = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Ole_Con_All = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                Ole_Con_All.Open()
                Try
                    Dim Ole_Cmd_Count As New OleDb.OleDbCommand
                    Ole_Cmd_Count.Connection = Ole_Con_All
                    Ole_Cmd_Count.CommandText = sQry
                    Dim Ole_Cmd_Rdr_Count As OleDb.OleDbDataReader = Ole_Cmd_Count.ExecuteReader
                    Dim Ole_Da As New OleDb.OleDbDataAdapter(sQry, Ole_Con_All)
                    Ole_Da.Fill(Ds_All)
                    Ole_Cmd_Count.Cancel()
                    Ole_Cmd_Rdr_Count.Close()
                Finally
                    Ole_Con_All.Close()
                End Try
            End If
        End If
        DataGridView10.DataSource = Ds_All.Tables(0)
    End Sub
#End Region
End Class
