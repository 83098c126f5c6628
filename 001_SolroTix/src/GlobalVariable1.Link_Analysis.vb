' Builds SQL query text for comparing a purchase or primary table with a GSTR2 or secondary table,
' and in LinkAnalysis_Three with a third table. Each function reads the shared selection
' gReintFld, picks one query shape, splices in shared table names, column lists and condition
' fragments, sets GFName to a label and returns the string without running it. The shared values
' must be set before each call. Option Compare Text makes the Select Case tests on gReintFld
' case-insensitive. A selection that matches no case returns Nothing.
Option Compare Text

Partial Public Class GlobalVariable1
    Inherits Object

    ''' <summary>
    ''' Rows are keyed on five columns: GSTIN_of_Supplier, Invoice_Number, Invoice_date,
    ''' Invoice_Value and Rate. The tabname table is aliased pf, with p_ column names, and the
    ''' setabname table is aliased sf, with s_ column names.
    ''' </summary>
    Public Shared Function GSTR2_Orig() As String
        Dim qrystr As String = Nothing
        Select Case gReintFld
            Case "Purchases matching fully with GSTR2"
                ' The comma join filtered by WHERE is an inner join with no DISTINCT. A purchase
                ' row whose key equals that of two GSTR2 rows is returned twice.
                qrystr = "Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Reverse_Charge] as [p_Reverse_Charge], pf.[Invoice_Type] as [p_Invoice_Type],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.[Cess] as [p_Cess],pf.[Name_of_Supplier] as [p_Name_of_Supplier],pf.[State] as [p_State],pf.[VchType] as [p_VchType], pf.[VchNo] as [p_VchNo] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] And pf.[Invoice_Value] = sf.[Invoice_Value] And pf.[Rate] = sf.[Rate]"
            Case "Purchases not available in GSTR2"
                ' A purchase row that differs from every GSTR2 row in even one key column, such as
                ' Rate alone, lands here. SQL equality with NULL is never true, so a row with NULL
                ' in any key column also always lands here.
                qrystr = "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Reverse_Charge] as [p_Reverse_Charge], pf.[Invoice_Type] as [p_Invoice_Type],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.[Cess] as [p_Cess],pf.[Name_of_Supplier] as [p_Name_of_Supplier],pf.[State] as [p_State],pf.[VchType] as [p_VchType], pf.[VchNo] as [p_VchNo] FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] And pf.[Invoice_Value] = sf.[Invoice_Value] And pf.[Rate] = sf.[Rate])"
            Case "Purchases available in GSTR2 not available in purchases"
                ' This mirrors the case above from the GSTR2 side. The hyphenated ITC columns need
                ' brackets in SQL and are given underscore aliases.
                qrystr = "SELECT sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],sf.[Invoice_Number] as [s_Invoice_Number],sf.[Invoice_date] as [s_Invoice_date], sf.[Invoice_Value] as [s_Invoice_Value],sf.[Place_Of_Supply] as [s_Place_Of_Supply],sf.[Reverse_Charge] as [s_Reverse_Charge], sf.[Invoice_Type] as [s_Invoice_Type],sf.[Rate] as [s_Rate],sf.[Taxable_Value] as [s_Taxable_Value],sf.[IGST] as [s_IGST],sf.[CGST] as [s_CGST], sf.[SGST] as [s_SGST],sf.[Cess] as [s_Cess],sf.[Eligibility_For_ITC] as [s_Eligibility_For_ITC],sf.[IGST-E] as [s_IGST_E],sf.[CGST-E] as [s_CGST_E], sf.[SGST-E] as [s_SGST_E], sf.[Cess-E] as [s_Cess_E] FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] And pf.[Invoice_Value] = sf.[Invoice_Value] And pf.[Rate] = sf.[Rate])"
            Case "Purchases partially matching with GSTR 2"
                ' Five single-column joins are combined with UNION, which drops exact duplicate
                ' rows. Only pf columns and a label are selected, so a purchase row paired with
                ' several GSTR2 rows collapses to one row per label. For example, a row that
                ' agrees with some GSTR2 row on GSTIN and Rate only yields two rows, 'GSTIN
                ' Matched' and 'Rate Matched'. A fully matching row yields all five labels.
                qrystr = "Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Reverse_Charge] as [p_Reverse_Charge], pf.[Invoice_Type] as [p_Invoice_Type],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.[Cess] as [p_Cess],pf.[Name_of_Supplier] as [p_Name_of_Supplier],pf.[State] as [p_State],pf.[VchType] as [p_VchType], pf.[VchNo] as [p_VchNo],'GSTIN Matched' as [Comments] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Reverse_Charge] as [p_Reverse_Charge], pf.[Invoice_Type] as [p_Invoice_Type],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.[Cess] as [p_Cess],pf.[Name_of_Supplier] as [p_Name_of_Supplier],pf.[State] as [p_State],pf.[VchType] as [p_VchType], pf.[VchNo] as [p_VchNo],'Invoice Number Matched' as [Comments] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[Invoice_Number] = sf.[Invoice_Number] Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Reverse_Charge] as [p_Reverse_Charge], pf.[Invoice_Type] as [p_Invoice_Type],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.[Cess] as [p_Cess],pf.[Name_of_Supplier] as [p_Name_of_Supplier],pf.[State] as [p_State],pf.[VchType] as [p_VchType], pf.[VchNo] as [p_VchNo],'Invoice Date Matched' as [Comments] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[Invoice_date] = sf.[Invoice_date] Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Reverse_Charge] as [p_Reverse_Charge], pf.[Invoice_Type] as [p_Invoice_Type],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.[Cess] as [p_Cess],pf.[Name_of_Supplier] as [p_Name_of_Supplier],pf.[State] as [p_State],pf.[VchType] as [p_VchType], pf.[VchNo] as [p_VchNo],'Invoice Value Matched' as [Comments] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[Invoice_Value] = sf.[Invoice_Value] Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Reverse_Charge] as [p_Reverse_Charge], pf.[Invoice_Type] as [p_Invoice_Type],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.[Cess] as [p_Cess],pf.[Name_of_Supplier] as [p_Name_of_Supplier],pf.[State] as [p_State],pf.[VchType] as [p_VchType], pf.[VchNo] as [p_VchNo],'Rate Matched' as [Comments] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[Rate] = sf.[Rate] "
            Case "Consolidate Matching"
                ' UNION takes its column names from the first branch, so 'Only In GSTR2' rows come
                ' back under the p_ names, and only Comments tells them apart. UNION also removes
                ' duplicate rows, so two identical matched purchase rows appear once here, unlike
                ' in the fully matching case. All three branches list thirteen columns plus
                ' Comments, and they must stay equal in count.
                qrystr = "Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Reverse_Charge] as [p_Reverse_Charge], pf.[Invoice_Type] as [p_Invoice_Type],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.[Cess] as [p_Cess],'Available In Both' as [Comments] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] And pf.[Invoice_Value] = sf.[Invoice_Value] And pf.[Rate] = sf.[Rate] Union SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Reverse_Charge] as [p_Reverse_Charge], pf.[Invoice_Type] as [p_Invoice_Type],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.[Cess] as [p_Cess],'Only In Purchase' as [Comments] FROM [" & tabname & "] pf WHERE NOT EXISTS (SELECT * FROM [" & setabname & "] sf WHERE pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] And pf.[Invoice_Value] = sf.[Invoice_Value] And pf.[Rate] = sf.[Rate]) Union SELECT sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],sf.[Invoice_Number] as [s_Invoice_Number],sf.[Invoice_date] as [s_Invoice_date], sf.[Invoice_Value] as [s_Invoice_Value],sf.[Place_Of_Supply] as [s_Place_Of_Supply],sf.[Reverse_Charge] as [s_Reverse_Charge], sf.[Invoice_Type] as [s_Invoice_Type],sf.[Rate] as [s_Rate],sf.[Taxable_Value] as [s_Taxable_Value],sf.[IGST] as [s_IGST],sf.[CGST] as [s_CGST], sf.[SGST] as [s_SGST],sf.[Cess] as [s_Cess],'Only In GSTR2' as [Comments] FROM [" & setabname & "] sf WHERE NOT EXISTS (SELECT * FROM [" & tabname & "] pf WHERE pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] And pf.[Invoice_Value] = sf.[Invoice_Value] And pf.[Rate] = sf.[Rate])"
        End Select
        ' GFName is assigned even when no case matched and the returned query is Nothing.
        GFName = "GSTR2Matching"
        Return qrystr
    End Function

    ''' <summary>
    ''' gReMinVal1 is the column list for tabname under alias pf, gReMaxVal1 is the list for
    ''' setabname under alias sf, and AItem is the join condition between pf and sf.
    ''' </summary>
    Public Shared Function LinkAnalysis_Two() As String
        Dim qrystr As String = Nothing
        ' AItem1 is shared and is used by the Not Matched and Consolidated queries of
        ' LinkAnalysis_Three. It must be set again after this call and before those queries are
        ' built.
        AItem1 = Nothing
        Dim GReincrValnew As String
        GReincrValnew = Replace(gReIncrVal, ",sf." & gReSecFld & " as Sec_" & gReSecFld, Nothing)
        Select Case gReintFld
            Case "Only In Primary"
                qrystr = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE " & AItem & ")"
            Case "Only In Secondary"
                qrystr = "SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE " & AItem & ")"
            Case "Avl In Primary Not In Secondary"
                ' The trailing ")" closes a parenthesis that GSTR2_Condition1 must leave open.
                ' Without it the SQL is unbalanced.
                qrystr = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] AS pf WHERE " & GSTR2_Condition1 & ")"
            Case "Avl In Secondary Not In Primary"
                Dim RevStr1 As String = Nothing
                ' The secondary table is aliased pf in this query, so the secondary column list is
                ' rewritten. For example, "sf.Amount as Sec_Amount" becomes "pf.Amount as
                ' Pri_Amount". String.Contains and String.Replace compare ordinally, so Option
                ' Compare Text does not make these tests case-insensitive.
                If gReMaxVal1.Contains("sf.") Then
                    RevStr1 = gReMaxVal1.Replace("sf.", "pf.")
                End If
                ' If gReMaxVal1 holds no "sf.", RevStr1 is still Nothing here, and this call
                ' throws NullReferenceException.
                If RevStr1.Contains("Sec_") Then
                    RevStr1 = RevStr1.Replace("Sec_", "Pri_")
                End If
                ' As with GSTR2_Condition1, GSTR2_Condition2 must leave one parenthesis open for
                ' the appended ")".
                qrystr = "SELECT " & RevStr1 & " FROM [" & setabname & "] AS pf WHERE " & GSTR2_Condition2 & ")"
            Case "Fully Matched"
                ' Both column lists appear side by side. A primary row that meets AItem with
                ' several secondary rows repeats once per pair.
                qrystr = "SELECT " & gReMinVal1 & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf where " & AItem & ""
            Case "Not Matched"
                ' UNION ALL keeps duplicates, and the result takes its column names from
                ' gReMinVal1. Both lists must have the same column count and compatible types. The
                ' select list inside each EXISTS subquery has no effect on the result.
                qrystr = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf WHERE " & AItem & ") UNION ALL " & "SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf WHERE NOT EXISTS(SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf WHERE " & AItem & ")"
            Case "Partially Matched"
                ' The two fragments are joined by OR without added parentheses. SQL binds AND
                ' tighter than OR, so a fragment that mixes AND and OR is grouped by that
                ' precedence unless it carries its own parentheses.
                qrystr = "SELECT " & gReMinVal1 & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf where " & LA_TwoFiles & " OR " & LA_TwoFiles1 & ""
            Case "Consolidated"
                ' RevStr1 is rewritten exactly as in "Avl In Secondary Not In Primary", with the
                ' same need for "sf." in gReMaxVal1. UNION ALL also requires gReMinVal1,
                ' gReMaxVal1 and RevStr1 to have the same number of columns.
                Dim RevStr1 As String = Nothing
                If gReMaxVal1.Contains("sf.") Then
                    RevStr1 = gReMaxVal1.Replace("sf.", "pf.")
                End If
                If RevStr1.Contains("Sec_") Then
                    RevStr1 = RevStr1.Replace("Sec_", "Pri_")
                End If
                ' The branches repeat, in order, Only In Primary, Only In Secondary, Avl In
                ' Primary Not In Secondary, Avl In Secondary Not In Primary and Fully Matched, the
                ' last with the primary columns only. A change to any of those cases needs
                ' repeating here.
                qrystr = "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE " & AItem & ")" & " Union All " & "SELECT " & gReMaxVal1 & " FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE " & AItem & ")" & " Union All " & "SELECT " & gReMinVal1 & " FROM [" & tabname & "] AS pf WHERE " & GSTR2_Condition1 & ")" & " Union All " & "SELECT " & RevStr1 & " FROM [" & setabname & "] AS pf WHERE " & GSTR2_Condition2 & ")" & " Union All " & "SELECT " & gReMinVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf where " & AItem & ""
        End Select
        ' As in GSTR2_Orig, the label is set whether or not a case matched.
        GFName = "Link Analysis Two"
        Return qrystr
    End Function

    ''' <summary>
    ''' gReMinVal, gReMaxVal and SecFldToDisplay are the column lists for the primary (pf),
    ''' secondary (sf) and third (tf) tables. Condition fragments are passed in the shared AItem
    ''' variables and the LA_ThreeFiles pair.
    ''' </summary>
    Public Shared Function LinkAnalysis_Three() As String
        Dim qrystr As String = Nothing
        Dim GReincrValnew As String
        GReincrValnew = Replace(gReIncrVal, ",sf." & gReSecFld & " as Sec_" & gReSecFld & ",tf." & gReSecFld & " As Thd_" & gReSecFld, Nothing)
        Select Case gReintFld
            Case "Fully Matched"
                ' setabname is inserted here without brackets or an alias, unlike in the two-table
                ' queries. It must already be valid FROM-clause text for the sf and tf tables that
                ' the column lists and AItem refer to.
                qrystr = "Select " & gReMinVal & ", " & gReMaxVal & ", " & SecFldToDisplay & " from [" & tabname & "] pf, " & setabname & " where " & AItem & ""
            Case "Not Matched"
                ' Each table is filtered by its own pair of conditions: AItem1 and AItem2 for
                ' tabname, AItem3 and AItem4 for SecTable, AItem5 and AItem6 for ThdTable. The
                ' three column lists must agree in count, and the result takes its names from
                ' gReMinVal.
                qrystr = "Select " & gReMinVal & " from [" & tabname & "] pf where " & AItem1 & " AND " & AItem2 & " UNION ALL " & "Select " & gReMaxVal & " from [" & SecTable & "] sf where " & AItem3 & " AND " & AItem4 & " UNION ALL " & "Select " & SecFldToDisplay & " from [" & ThdTable & "] tf where " & AItem5 & " AND " & AItem6 & ""
            Case "Partially Matched"
                ' As in the two-table version, the OR joins the fragments without added
                ' parentheses, so AND inside either fragment binds first.
                qrystr = "Select " & gReMinVal & ", " & gReMaxVal & ", " & SecFldToDisplay & " FROM [" & tabname & "] pf, " & setabname & " where " & LA_ThreeFiles & " OR " & LA_ThreeFiles1 & ""
            Case "Consolidated"
                ' The branches are, in order, Fully Matched, the three Not Matched branches and
                ' Partially Matched. The first and last select only the primary columns. With
                ' UNION ALL, a primary row that meets both AItem and the partial conditions
                ' appears in both of those branches.
                qrystr = "Select " & gReMinVal & " from [" & tabname & "] pf, " & setabname & " where " & AItem & " UNION ALL " & "Select " & gReMinVal & " from [" & tabname & "] pf where " & AItem1 & " AND " & AItem2 & " UNION ALL " & "Select " & gReMaxVal & " from [" & SecTable & "] sf where " & AItem3 & " AND " & AItem4 & " UNION ALL " & "Select " & SecFldToDisplay & " from [" & ThdTable & "] tf where " & AItem5 & " AND " & AItem6 & " UNION ALL " & "Select " & gReMinVal & " FROM [" & tabname & "] pf, " & setabname & " where " & LA_ThreeFiles & " OR " & LA_ThreeFiles1 & ""
        End Select
        ' GFName is set here even when the returned query is Nothing.
        GFName = "Link Analysis Three"
        Return qrystr
    End Function
End Class
