' Builds, but does not run, the SQL text for a set of reports that compare a primary table
' (tabname) with a secondary one (setabname) on GSTIN_of_Supplier, Invoice_Number, Invoice_date
' and Invoice_Value. GSTR2 reads only shared fields of GlobalVariable1: gReintFld picks the
' report, gReCondtoDisp picks the raw tables (Details) or the summary tables PrimaryTable_GSTR and
' SecondaryTable_GSTR (Summary), and gReActualcond picks fixed SQL (Mandatory) or SQL assembled
' from caller-built field lists and GSTR2_Condition strings (Optional). Mandatory Summary SQL
' reads a Count_ column with the same suffix that the two 'GSTR2 Summary of' queries name, so the
' summary tables must already hold it. Some branches rewrite GSTR2_Condition1, 3 or 4 in place,
' and each call that completes sets GFName. Option Compare Text makes the report-name and mode
' tests case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Imports System.Runtime.InteropServices


Partial Public Class GlobalVariable1


    ''' <summary>
    ''' Returns one SQL string and executes nothing itself. The result is set by assigning to the
    ''' function name in whichever branch matches. There is no Return or Exit, so every path that
    ''' does not throw reaches the GFName assignment before the value goes back. Each branch only
    ''' concatenates shared fields, so the SQL is only as valid as tabname, setabname, the summary
    ''' table names, the Count_ suffixes, the field lists and the GSTR2_Condition strings are at the
    ''' moment of the call.
    ''' </summary>
    Public Shared Function GSTR2() As String
        ' Starting from Nothing means the result stays Nothing for an unlisted gReintFld, for a
        ' gReCondtoDisp other than Details or Summary, or for a gReActualcond other than Mandatory
        ' or Optional, in the branches that test them. For example, Consolidate Matching with
        ' gReCondtoDisp set to Totals returns Nothing, not an empty string.
        GSTR2 = Nothing
        ' Select Case compares under Option Compare Text, so 'consolidate matching' selects the
        ' same branch as 'Consolidate Matching'; the Details/Summary and Mandatory/Optional tests
        ' below behave the same way. The first equal label wins, and no two labels are equal even
        ' ignoring case, so reordering the cases does not change which one runs.
        Select Case gReintFld
            Case "Partially Matched"
                ' Hands back gREQryStr unchanged. This branch adds no SQL of its own and ignores
                ' gReCondtoDisp and gReActualcond, so whatever text the caller stored in gREQryStr
                ' is exactly what this call returns.
                GSTR2 = gREQryStr
            ' Collapses tabname into one row per distinct combination of the nine listed columns,
            ' summing Invoice_Value and counting the merged rows. Example: two primary rows
            ' identical in GSTIN, number, date, place, rate, taxable value, IGST, CGST and SGST,
            ' with Invoice_Value 100 and 50, give one row with Invoice_Value 150 and a count of 2.
            ' Rows that differ in any grouped column, even only in Rate, stay separate.
            Case "GSTR2 Summary of Primary"
                If gReActualcond = "Mandatory" Then
                    ' The count column is named by appending Count_PriFld to Count_, so a suffix
                    ' of Pri gives Count_Pri. The Mandatory Summary branches below select
                    ' pf.Count_ with the same suffix from PrimaryTable_GSTR, so the suffix has to
                    ' be the same when the summary table is filled and when it is queried.
                    GSTR2 = "SELECT pf.[GSTIN_of_Supplier] as [GSTIN_of_Supplier],pf.[Invoice_Number] as [Invoice_Number],pf.[Invoice_date] as [Invoice_date], Sum(pf.[Invoice_Value]) as [Invoice_Value], pf.[Place_Of_Supply] as [Place_Of_Supply],pf.[Rate] as [Rate],pf.[Taxable_Value] as [Taxable_Value], pf.[IGST] as [IGST],pf.[CGST] as [CGST], pf.[SGST] as [SGST],Count(*) as Count_" & Count_PriFld & " From [" & tabname & "] pf Group By pf.[GSTIN_of_Supplier],pf.[Invoice_Number],pf.[Invoice_date],pf.[Place_Of_Supply],pf.[Rate],pf.[Taxable_Value],pf.[IGST],pf.[CGST],pf.[SGST]"
                Else
                    If gReActualcond = "Optional" Then
                        ' Optional mode takes the select list from PrimaryTable_Flds1 and the
                        ' grouping list from PrimaryTable_Flds2 and only adds the count, FROM and
                        ' GROUP BY keywords. Every non-aggregated column in the first list must
                        ' also appear in the second, or the database rejects the GROUP BY.
                        ' Qualified names in both lists must use the pf alias fixed here.
                        GSTR2 = "Select " & PrimaryTable_Flds1 & ",Count(*) as Count_" & Count_PriFld & " From [" & tabname & "] pf Group By " & PrimaryTable_Flds2 & ""
                    End If
                End If
            Case "GSTR2 Summary of Secondary"
                ' Same collapse as the primary summary, but over setabname with alias sf and the
                ' suffix Count_SecFld. The secondary Mandatory Summary branches read that column
                ' back from SecondaryTable_GSTR as sf.Count_ or pf.Count_ with the same suffix.
                If gReActualcond = "Mandatory" Then
                    GSTR2 = "SELECT sf.[GSTIN_of_Supplier] as [GSTIN_of_Supplier],sf.[Invoice_Number] as [Invoice_Number],sf.[Invoice_date] as [Invoice_date], Sum(sf.[Invoice_Value]) as [Invoice_Value], sf.[Place_Of_Supply] as [Place_Of_Supply],sf.[Rate] as [Rate],sf.[Taxable_Value] as [Taxable_Value], sf.[IGST] as [IGST],sf.[CGST] as [CGST], sf.[SGST] as [SGST],Count(*) as Count_" & Count_SecFld & " From [" & setabname & "] sf Group By sf.[GSTIN_of_Supplier],sf.[Invoice_Number],sf.[Invoice_date],sf.[Place_Of_Supply],sf.[Rate],sf.[Taxable_Value],sf.[IGST],sf.[CGST],sf.[SGST]"
                Else
                    If gReActualcond = "Optional" Then
                        ' Pairs SecondaryTable_Flds1 with SecondaryTable_Flds2 under the same
                        ' GROUP BY rule as the primary Optional summary, with sf as the alias that
                        ' qualified names must use.
                        GSTR2 = "Select " & SecondaryTable_Flds1 & ",Count(*) as Count_" & Count_SecFld & " From [" & setabname & "] sf Group By " & SecondaryTable_Flds2 & ""
                    End If
                End If
            Case "Purchases matching fully with GSTR2"
                ' Details branches query the raw tables tabname and setabname. Summary branches
                ' query PrimaryTable_GSTR and SecondaryTable_GSTR instead and, in Mandatory mode,
                ' carry the Count_ column into both the select and GROUP BY lists.
                If gReCondtoDisp = "Details" Then
                    If gReActualcond = "Mandatory" Then
                        ' A primary row passes when its GSTIN_of_Supplier is found in setabname
                        ' and, nested in that subquery's WHERE, its Invoice_Number, Invoice_Value
                        ' and Invoice_date are found through three further subqueries, in that
                        ' order. Each level declares its own sf alias over setabname, so a test
                        ' such as pf.Invoice_Number = sf.Invoice_Number binds to the innermost sf
                        ' in scope. The four closing parentheses at the end close the four IN
                        ' lists.
                        GSTR2 = "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST] " & _
                        "FROM [" & tabname & "] pf " & _
                        "WHERE pf.GSTIN_of_Supplier IN (SELECT sf.GSTIN_of_Supplier from [" & setabname & "] sf " & _
                        "WHERE pf.GSTIN_of_Supplier = sf.GSTIN_of_Supplier And pf.Invoice_Number IN (Select sf.Invoice_Number from [" & setabname & "] sf " & _
                        "Where pf.Invoice_Number = sf.Invoice_Number And pf.Invoice_Value IN (Select sf.Invoice_Value from [" & setabname & "] sf " & _
                        "Where pf.Invoice_Value = sf.Invoice_Value And pf.Invoice_date IN (Select sf.Invoice_date from [" & setabname & "] sf " & _
                        "Where pf.Invoice_date = sf.Invoice_date))))"
                    Else
                        If gReActualcond = "Optional" Then
                            ' Returns every primary column and leaves the whole filter to
                            ' GSTR2_Condition1. Nothing is appended after it, so it must be a
                            ' complete boolean expression over alias pf that closes any subqueries
                            ' it opens.
                            GSTR2 = "SELECT * FROM [" & tabname & "] pf WHERE " & GSTR2_Condition1 & ""
                        End If
                    End If
                ElseIf gReCondtoDisp = "Summary" Then
                    If gReActualcond = "Mandatory" Then
                        ' Uses the same nested IN test but reads PrimaryTable_GSTR and
                        ' SecondaryTable_GSTR, and adds pf.Count_ with the Count_PriFld suffix to
                        ' both the select and GROUP BY lists. Grouping on every selected column
                        ' removes exact duplicates: two identical summary rows come back as one.
                        GSTR2 = "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.Count_" & Count_PriFld & " " & _
                        "FROM [" & PrimaryTable_GSTR & "] pf " & _
                        "WHERE pf.GSTIN_of_Supplier IN (SELECT sf.GSTIN_of_Supplier from [" & SecondaryTable_GSTR & "] sf " & _
                        "WHERE pf.GSTIN_of_Supplier = sf.GSTIN_of_Supplier And pf.Invoice_Number IN (Select sf.Invoice_Number from [" & SecondaryTable_GSTR & "] sf " & _
                        "Where pf.Invoice_Number = sf.Invoice_Number And pf.Invoice_Value IN (Select sf.Invoice_Value from [" & SecondaryTable_GSTR & "] sf " & _
                        "Where pf.Invoice_Value = sf.Invoice_Value And pf.Invoice_date IN (Select sf.Invoice_date from [" & SecondaryTable_GSTR & "] sf " & _
                        "Where pf.Invoice_date = sf.Invoice_date)))) " & _
                        "GROUP BY pf.[GSTIN_of_Supplier],pf.[Invoice_Number],pf.[Invoice_date],pf.[Invoice_Value],pf.[Place_Of_Supply],pf.[Rate],pf.[Taxable_Value],pf.[IGST],pf.[CGST], " & _
                        "pf.[SGST],pf.Count_" & Count_PriFld & ""
                    Else
                        If gReActualcond = "Optional" Then
                            ' Contains and Replace are .NET string methods, so unlike the = tests
                            ' under Option Compare Text they match case-sensitively. The condition
                            ' is redirected only when setabname appears in it with exactly the
                            ' same casing. A GSTR2_Condition1 or setabname of Nothing makes this
                            ' line throw before any SQL is built.
                            If GSTR2_Condition1.Contains(setabname) Then
                                ' Replace swaps every occurrence of the setabname text, not only
                                ' table references, and writes the result back into the shared
                                ' GSTR2_Condition1. The rewritten text stays in that field, so a
                                ' later call sees SecondaryTable_GSTR in place of setabname. That
                                ' includes a later Details call for this same report.
                                GSTR2_Condition1 = GSTR2_Condition1.Replace(setabname, "" & SecondaryTable_GSTR & "")
                            End If
                            ' Selects PrimaryTable_Flds over the summary table and groups by
                            ' PrimaryTable_Flds3. As in the other grouped queries, every
                            ' non-aggregated selected column must appear in the grouping list.
                            GSTR2 = "SELECT " & PrimaryTable_Flds & " " & _
                        "FROM [" & PrimaryTable_GSTR & "] pf WHERE " & GSTR2_Condition1 & " Group By " & PrimaryTable_Flds3 & ""
                        End If
                    End If
                End If
            Case "Purchases not available in GSTR2"
                If gReCondtoDisp = "Details" Then
                    If gReActualcond = "Mandatory" Then
                        ' Lists primary rows for which no single secondary row equals them on all
                        ' four keys at once. Example: primary (GSTIN A, invoice 10, value 500)
                        ' against secondary (A, 10, same date, value 499) fails the value test, so
                        ' the primary row is listed. If a primary key column is Null, its equality
                        ' is unknown, so no secondary row can match and that row is listed.
                        GSTR2 = "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST] " & _
                        "FROM [" & tabname & "] pf " & _
                        "WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] " & _
                        "And pf.[Invoice_Number] = sf.[Invoice_Number] " & _
                        "And pf.[Invoice_date] = sf.[Invoice_date] " & _
                        "And pf.[Invoice_Value] = sf.[Invoice_Value])"
                    Else
                        If gReActualcond = "Optional" Then
                            ' GSTR2_Condition2 replaces the four equalities inside NOT EXISTS, so
                            ' it is evaluated for each pair of pf and sf rows. It must name both
                            ' aliases to tie them together; a condition that mentions only sf
                            ' would make the subquery give the same answer for every primary row.
                            GSTR2 = "SELECT * FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE " & GSTR2_Condition2 & ")"
                        End If
                    End If
                ElseIf gReCondtoDisp = "Summary" Then
                    If gReActualcond = "Mandatory" Then
                        ' Summary form of the same NOT EXISTS test over PrimaryTable_GSTR and
                        ' SecondaryTable_GSTR. It carries pf.Count_ with the Count_PriFld suffix
                        ' and groups on every selected column, so identical summary rows collapse
                        ' into one.
                        GSTR2 = "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.Count_" & Count_PriFld & " " & _
                        "FROM [" & PrimaryTable_GSTR & "] pf " & _
                        "WHERE NOT EXISTS(SELECT * FROM [" & SecondaryTable_GSTR & "] sf WHERE pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] " & _
                        "And pf.[Invoice_Number] = sf.[Invoice_Number] " & _
                        "And pf.[Invoice_date] = sf.[Invoice_date] " & _
                        "And pf.[Invoice_Value] = sf.[Invoice_Value]) " & _
                        "GROUP BY pf.[GSTIN_of_Supplier],pf.[Invoice_Number],pf.[Invoice_date],pf.[Invoice_Value],pf.[Place_Of_Supply],pf.[Rate],pf.[Taxable_Value],pf.[IGST],pf.[CGST], " & _
                        "pf.[SGST],pf.Count_" & Count_PriFld & ""
                    Else
                        If gReActualcond = "Optional" Then
                            ' GSTR2_Condition2 is reused unchanged against the summary tables, so
                            ' every column it names must exist in both PrimaryTable_GSTR and
                            ' SecondaryTable_GSTR. Unlike Conditions 1, 3 and 4, it is never
                            ' rewritten by table name.
                            GSTR2 = "SELECT " & PrimaryTable_Flds & " " & _
                        "FROM [" & PrimaryTable_GSTR & "] pf " & _
                        "WHERE NOT EXISTS(SELECT * FROM [" & SecondaryTable_GSTR & "] sf WHERE " & GSTR2_Condition2 & ") " & _
                        "Group By " & PrimaryTable_Flds3 & ""
                        End If
                    End If
                End If
            Case "Purchases available in GSTR2 not available in purchases"
                If gReCondtoDisp = "Details" Then
                    If gReActualcond = "Mandatory" Then
                        ' Mirror of the previous report: secondary rows with no primary row equal
                        ' on all four keys, reported under s_ aliases. Example: a secondary
                        ' invoice (A, 11, value 200) with no primary invoice 11 for supplier A is
                        ' listed, and so is a secondary row with any Null key.
                        GSTR2 = "SELECT sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],sf.[Invoice_Number] as [s_Invoice_Number],sf.[Invoice_date] as [s_Invoice_date], sf.[Invoice_Value] as [s_Invoice_Value],sf.[Place_Of_Supply] as [s_Place_Of_Supply],sf.[Rate] as [s_Rate],sf.[Taxable_Value] as [s_Taxable_Value],sf.[IGST] as [s_IGST],sf.[CGST] as [s_CGST], sf.[SGST] as [s_SGST] " & _
                        "FROM [" & setabname & "] sf " & _
                        "WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] " & _
                        "And pf.[Invoice_Number] = sf.[Invoice_Number] " & _
                        "And pf.[Invoice_date] = sf.[Invoice_date] " & _
                        "And pf.[Invoice_Value] = sf.[Invoice_Value])"
                    Else
                        If gReActualcond = "Optional" Then
                            ' The same GSTR2_Condition2 serves both directions. Outer and inner
                            ' tables swap here, but pf still names the primary table and sf the
                            ' secondary one, so the condition keeps its meaning.
                            GSTR2 = "SELECT * FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE " & GSTR2_Condition2 & ")"
                        End If
                    End If
                ElseIf gReCondtoDisp = "Summary" Then
                    If gReActualcond = "Mandatory" Then
                        ' Summary of the secondary-only rows. It reads SecondaryTable_GSTR with
                        ' its sf.Count_ column named by Count_SecFld and groups on all selected
                        ' columns.
                        GSTR2 = "SELECT sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],sf.[Invoice_Number] as [s_Invoice_Number],sf.[Invoice_date] as [s_Invoice_date], sf.[Invoice_Value] as [s_Invoice_Value],sf.[Place_Of_Supply] as [s_Place_Of_Supply],sf.[Rate] as [s_Rate],sf.[Taxable_Value] as [s_Taxable_Value],sf.[IGST] as [s_IGST],sf.[CGST] as [s_CGST], sf.[SGST] as [s_SGST],sf.Count_" & Count_SecFld & " " & _
                        "FROM [" & SecondaryTable_GSTR & "] sf " & _
                        "WHERE NOT EXISTS( SELECT * FROM [" & PrimaryTable_GSTR & "] pf WHERE pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] " & _
                        "And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] " & _
                        "And pf.[Invoice_Value] = sf.[Invoice_Value]) " & _
                        "GROUP BY sf.[GSTIN_of_Supplier],sf.[Invoice_Number],sf.[Invoice_date],sf.[Invoice_Value],sf.[Place_Of_Supply],sf.[Rate],sf.[Taxable_Value],sf.[IGST],sf.[CGST], " & _
                        "sf.[SGST],sf.Count_" & Count_SecFld & ""
                    Else
                        If gReActualcond = "Optional" Then
                            ' Selects SecondaryTable_Flds grouped by SecondaryTable_Flds3, the
                            ' same pairing used for the Only Secondary part of the Optional
                            ' Consolidate summary.
                            GSTR2 = "SELECT " & SecondaryTable_Flds & " " & _
                        "FROM [" & SecondaryTable_GSTR & "] sf " & _
                        "WHERE NOT EXISTS( SELECT * FROM [" & PrimaryTable_GSTR & "] pf WHERE " & GSTR2_Condition2 & ") Group By " & SecondaryTable_Flds3 & ""
                        End If
                    End If
                End If
            Case "Purchases Only In GSTR 2"
                If gReCondtoDisp = "Details" Then
                    If gReActualcond = "Mandatory" Then
                        ' Keeps primary rows whose GSTIN_of_Supplier is NOT IN a chain of five
                        ' nested subqueries joined by OR. Only the outermost subquery reads
                        ' setabname; the invoice-level subqueries and the last GSTIN subquery read
                        ' tabname again under the aliases sf and pf. A primary row is therefore
                        ' excluded whenever setabname holds a row with the same GSTIN_of_Supplier,
                        ' because the first OR branch then returns that GSTIN. The five closing
                        ' parentheses close the five subqueries.
                        GSTR2 = "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST] " & _
                        "FROM [" & tabname & "] AS pf " & _
                        "WHERE pf.GSTIN_of_Supplier Not IN (SELECT sf.GSTIN_of_Supplier FROM [" & setabname & "] sf WHERE pf.GSTIN_of_Supplier = sf.GSTIN_of_Supplier " & _
                        "or pf.Invoice_Number Not IN (Select sf.Invoice_Number from [" & tabname & "] sf Where pf.Invoice_Number = sf.Invoice_Number " & _
                        "or pf.Invoice_Value not IN (Select sf.Invoice_Value from [" & tabname & "] sf Where pf.Invoice_Value = sf.Invoice_Value " & _
                        "or pf.Invoice_date Not IN (Select sf.Invoice_date  from [" & tabname & "] sf Where pf.Invoice_date = sf.Invoice_date " & _
                        "or pf.GSTIN_of_Supplier Not IN (SELECT pf.GSTIN_of_Supplier FROM [" & tabname & "] pf WHERE pf.GSTIN_of_Supplier Is Not NULL)))))"
                    Else
                        If gReActualcond = "Optional" Then
                            ' A closing parenthesis follows GSTR2_Condition3, so that condition
                            ' must leave exactly one parenthesis open, for example by ending
                            ' inside a NOT IN (SELECT ... subquery. A balanced condition produces
                            ' SQL with an unmatched ')'.
                            GSTR2 = "SELECT * FROM [" & tabname & "] AS pf WHERE " & GSTR2_Condition3 & ")"
                        End If
                    End If
                ElseIf gReCondtoDisp = "Summary" Then
                    If gReActualcond = "Mandatory" Then
                        ' Summary form over PrimaryTable_GSTR with the same table pattern: the
                        ' outermost subquery reads SecondaryTable_GSTR and the deeper ones read
                        ' PrimaryTable_GSTR. The Count_PriFld column is carried, and every
                        ' selected column is grouped.
                        GSTR2 = "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.Count_" & Count_PriFld & " " & _
                        "FROM [" & PrimaryTable_GSTR & "] AS pf " & _
                        "WHERE pf.GSTIN_of_Supplier Not IN (SELECT sf.GSTIN_of_Supplier FROM [" & SecondaryTable_GSTR & "] sf WHERE pf.GSTIN_of_Supplier = sf.GSTIN_of_Supplier " & _
                        "or pf.Invoice_Number Not IN (Select sf.Invoice_Number from [" & PrimaryTable_GSTR & "] sf Where pf.Invoice_Number = sf.Invoice_Number " & _
                        "or pf.Invoice_Value not IN (Select sf.Invoice_Value from [" & PrimaryTable_GSTR & "] sf Where pf.Invoice_Value = sf.Invoice_Value " & _
                        "or pf.Invoice_date Not IN (Select sf.Invoice_date  from [" & PrimaryTable_GSTR & "] sf Where pf.Invoice_date = sf.Invoice_date " & _
                        "or pf.GSTIN_of_Supplier Not IN (SELECT pf.GSTIN_of_Supplier FROM [" & PrimaryTable_GSTR & "] pf WHERE pf.GSTIN_of_Supplier Is Not NULL))))) " & _
                        "GROUP BY pf.[GSTIN_of_Supplier],pf.[Invoice_Number],pf.[Invoice_date],pf.[Invoice_Value],pf.[Place_Of_Supply],pf.[Rate],pf.[Taxable_Value],pf.[IGST],pf.[CGST], " & _
                        "pf.[SGST],pf.Count_" & Count_PriFld & ""
                    Else
                        If gReActualcond = "Optional" Then
                            ' Only setabname is redirected here. Any tabname text inside
                            ' GSTR2_Condition3 still points at the detail table while the outer
                            ' query reads PrimaryTable_GSTR.
                            If GSTR2_Condition3.Contains(setabname) Then
                                ' The replacement is case-sensitive, covers every occurrence of
                                ' the text and is written back to the shared GSTR2_Condition3, so
                                ' later calls, including Optional Details ones, use the rewritten
                                ' condition.
                                GSTR2_Condition3 = GSTR2_Condition3.Replace(setabname, "" & SecondaryTable_GSTR & "")
                            End If
                            ' The ')' after GSTR2_Condition3 again relies on the condition leaving
                            ' one subquery open. Group By comes after that parenthesis, so the
                            ' grouping applies to the outer pf query over PrimaryTable_GSTR.
                            GSTR2 = "SELECT " & PrimaryTable_Flds & " FROM [" & PrimaryTable_GSTR & "] AS pf WHERE " & GSTR2_Condition3 & ") " & _
                        "Group By " & PrimaryTable_Flds3 & ""
                        End If
                    End If
                End If
            Case "Purchases Not In GSTR 2"
                If gReCondtoDisp = "Details" Then
                    If gReActualcond = "Mandatory" Then
                        ' Despite the pf alias, this query lists rows of the secondary table
                        ' setabname under p_ column names. The outermost NOT IN subquery reads the
                        ' primary table tabname, and the deeper ones read setabname again. A
                        ' secondary row is therefore excluded whenever tabname holds a row with
                        ' the same GSTIN_of_Supplier.
                        GSTR2 = "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST] " & _
                        "FROM [" & setabname & "] AS pf " & _
                        "WHERE pf.GSTIN_of_Supplier Not IN (Select sf.GSTIN_of_Supplier FROM [" & tabname & "] sf WHERE pf.GSTIN_of_Supplier = sf.GSTIN_of_Supplier " & _
                        "or pf.Invoice_Number Not IN (Select sf.Invoice_Number  from [" & setabname & "] sf Where pf.Invoice_Number = sf.Invoice_Number " & _
                        "or pf.Invoice_Value Not IN (Select sf.Invoice_Value  from [" & setabname & "] sf Where pf.Invoice_Value = sf.Invoice_Value " & _
                        "or pf.Invoice_date Not IN (Select sf.Invoice_date  from [" & setabname & "] sf Where pf.Invoice_date = sf.Invoice_date " & _
                        "or pf.GSTIN_of_Supplier Not IN (Select pf.GSTIN_of_Supplier FROM [" & setabname & "] pf WHERE pf.GSTIN_of_Supplier Is Not NULL)))))"
                    Else
                        If gReActualcond = "Optional" Then
                            ' As with GSTR2_Condition3, the appended ')' requires GSTR2_Condition4
                            ' to leave one parenthesis open. In this report the condition's pf
                            ' names a row of setabname, not of the primary table.
                            GSTR2 = "SELECT * FROM [" & setabname & "] AS pf WHERE " & GSTR2_Condition4 & ")"
                        End If
                    End If
                ElseIf gReCondtoDisp = "Summary" Then
                    If gReActualcond = "Mandatory" Then
                        ' Summary form over SecondaryTable_GSTR aliased pf. It carries pf.Count_
                        ' with the Count_SecFld suffix because the rows come from the secondary
                        ' summary, while the outermost subquery reads PrimaryTable_GSTR.
                        GSTR2 = "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.Count_" & Count_SecFld & " " & _
                        "FROM [" & SecondaryTable_GSTR & "] AS pf " & _
                        "WHERE pf.GSTIN_of_Supplier Not IN (Select sf.GSTIN_of_Supplier FROM [" & PrimaryTable_GSTR & "] sf WHERE pf.GSTIN_of_Supplier = sf.GSTIN_of_Supplier " & _
                        "or pf.Invoice_Number Not IN (Select sf.Invoice_Number  from [" & SecondaryTable_GSTR & "] sf Where pf.Invoice_Number = sf.Invoice_Number " & _
                        "or pf.Invoice_Value Not IN (Select sf.Invoice_Value  from [" & SecondaryTable_GSTR & "] sf Where pf.Invoice_Value = sf.Invoice_Value " & _
                        "or pf.Invoice_date Not IN (Select sf.Invoice_date  from [" & SecondaryTable_GSTR & "] sf Where pf.Invoice_date = sf.Invoice_date " & _
                        "or pf.GSTIN_of_Supplier Not IN (Select pf.GSTIN_of_Supplier FROM [" & SecondaryTable_GSTR & "] pf WHERE pf.GSTIN_of_Supplier Is Not NULL))))) " & _
                        "GROUP BY pf.[GSTIN_of_Supplier],pf.[Invoice_Number],pf.[Invoice_date],pf.[Invoice_Value],pf.[Place_Of_Supply],pf.[Rate],pf.[Taxable_Value],pf.[IGST],pf.[CGST], " & _
                        "pf.[SGST],pf.Count_" & Count_SecFld & ""
                    Else
                        If gReActualcond = "Optional" Then
                            ' Here the direction is reversed: tabname inside GSTR2_Condition4 is
                            ' redirected to PrimaryTable_GSTR, matching the outer query, which
                            ' already reads SecondaryTable_GSTR. The replacement is
                            ' case-sensitive, covers every occurrence and is written back to the
                            ' shared field.
                            If GSTR2_Condition4.Contains(tabname) Then
                                GSTR2_Condition4 = GSTR2_Condition4.Replace(tabname, "" & PrimaryTable_GSTR & "")
                            End If
                            ' The secondary summary is aliased pf in this report, and the lists
                            ' used are SecondaryTable_Flds4 and SecondaryTable_Flds5 rather than
                            ' SecondaryTable_Flds and SecondaryTable_Flds3. The same two lists
                            ' serve the pf-aliased secondary part of the Optional Consolidate
                            ' summary, so a change to them affects both queries.
                            GSTR2 = "SELECT " & SecondaryTable_Flds4 & " FROM [" & SecondaryTable_GSTR & "] AS pf WHERE " & GSTR2_Condition4 & ") " & _
                        "Group By " & SecondaryTable_Flds5 & ""
                        End If
                    End If
                End If
            Case "GSTIN Null In Primary"
                If gReCondtoDisp = "Details" Then
                    If gReActualcond = "Mandatory" Then
                        ' Lists primary rows with a Null GSTIN_of_Supplier. IS NULL is required
                        ' because a comparison such as = NULL never evaluates true in SQL.
                        GSTR2 = "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST] " & _
                         "FROM [" & tabname & "] pf " & _
                         "WHERE pf.[GSTIN_of_Supplier] Is NULL"
                    Else
                        If gReActualcond = "Optional" Then
                            ' Hands the whole filter to GSTR2_Condition5. Nothing follows it, so
                            ' it must be a complete expression over alias pf.
                            GSTR2 = "SELECT * FROM [" & tabname & "] pf WHERE " & GSTR2_Condition5 & ""
                        End If
                    End If
                ElseIf gReCondtoDisp = "Summary" Then
                    If gReActualcond = "Mandatory" Then
                        ' Summary form over PrimaryTable_GSTR. Grouping on every selected column,
                        ' including the count, collapses identical rows: two summary rows with
                        ' Null GSTIN and identical values come back once.
                        GSTR2 = "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.Count_" & Count_PriFld & " " & _
                        "FROM [" & PrimaryTable_GSTR & "] pf " & _
                        "WHERE pf.[GSTIN_of_Supplier] Is NULL " & _
                        "GROUP BY pf.[GSTIN_of_Supplier],pf.[Invoice_Number],pf.[Invoice_date],pf.[Invoice_Value],pf.[Place_Of_Supply],pf.[Rate],pf.[Taxable_Value],pf.[IGST],pf.[CGST], " & _
                        "pf.[SGST],pf.Count_" & Count_PriFld & ""
                    Else
                        If gReActualcond = "Optional" Then
                            ' GSTR2_Condition5 is used unchanged and never rewritten, so any
                            ' column it names must also exist in PrimaryTable_GSTR.
                            GSTR2 = "SELECT " & PrimaryTable_Flds & " FROM [" & PrimaryTable_GSTR & "] pf WHERE " & GSTR2_Condition5 & " Group By " & PrimaryTable_Flds3 & ""
                        End If
                    End If
                End If
            Case "GSTIN Null In Secondary"
                If gReCondtoDisp = "Details" Then
                    If gReActualcond = "Mandatory" Then
                        ' Secondary counterpart of the Null-GSTIN check, over setabname with s_
                        ' aliases and the same IS NULL test.
                        GSTR2 = "SELECT sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],sf.[Invoice_Number] as [s_Invoice_Number],sf.[Invoice_date] as [s_Invoice_date], sf.[Invoice_Value] as [s_Invoice_Value],sf.[Place_Of_Supply] as [s_Place_Of_Supply],sf.[Rate] as [s_Rate],sf.[Taxable_Value] as [s_Taxable_Value],sf.[IGST] as [s_IGST],sf.[CGST] as [s_CGST], sf.[SGST] as [s_SGST] " & _
                         "FROM [" & setabname & "] sf " & _
                         "WHERE sf.[GSTIN_of_Supplier] Is NULL"
                    Else
                        If gReActualcond = "Optional" Then
                            GSTR2 = "SELECT * FROM [" & setabname & "] sf WHERE " & GSTR2_Condition6 & ""
                        End If
                    End If
                ElseIf gReCondtoDisp = "Summary" Then
                    If gReActualcond = "Mandatory" Then
                        ' Summary form over SecondaryTable_GSTR with the Count_SecFld column,
                        ' grouped on every selected column.
                        GSTR2 = "SELECT sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],sf.[Invoice_Number] as [s_Invoice_Number],sf.[Invoice_date] as [s_Invoice_date], sf.[Invoice_Value] as [s_Invoice_Value],sf.[Place_Of_Supply] as [s_Place_Of_Supply],sf.[Rate] as [s_Rate],sf.[Taxable_Value] as [s_Taxable_Value],sf.[IGST] as [s_IGST],sf.[CGST] as [s_CGST], sf.[SGST] as [s_SGST],sf.Count_" & Count_SecFld & " " & _
                        "FROM [" & SecondaryTable_GSTR & "] sf " & _
                        "WHERE sf.[GSTIN_of_Supplier] Is NULL " & _
                        "GROUP BY sf.[GSTIN_of_Supplier],sf.[Invoice_Number],sf.[Invoice_date],sf.[Invoice_Value],sf.[Place_Of_Supply],sf.[Rate],sf.[Taxable_Value],sf.[IGST],sf.[CGST], " & _
                        "sf.[SGST],sf.Count_" & Count_SecFld & ""
                    Else
                        If gReActualcond = "Optional" Then
                            ' GSTR2_Condition6 is appended unchanged after WHERE and never
                            ' rewritten. Its columns must exist in SecondaryTable_GSTR, and it
                            ' must close its own parentheses.
                            GSTR2 = "SELECT " & SecondaryTable_Flds & " FROM [" & SecondaryTable_GSTR & "] sf WHERE " & GSTR2_Condition6 & " Group By " & SecondaryTable_Flds3 & ""
                        End If
                    End If
                End If
            ' Builds one UNION of fourteen cross-join queries between tabname (pf) and setabname
            ' (sf). There is one query for each way the four keys GSTIN_of_Supplier,
            ' Invoice_Number, Invoice_date and Invoice_Value can split into equal and unequal,
            ' leaving out only all-equal and all-unequal. Each query tags each key 'Matched' or
            ' 'Not Matched' in status columns named GSTIN, Invioce_Number, Invoice_Date and
            ' Invoice_Value, beside the p_ and s_ values. gReCondtoDisp and gReActualcond are not
            ' consulted.
            Case "Purchases partially matching with GSTR 2"
                ' Every primary row is paired with every secondary row, so any pair that agrees on
                ' at least one key and differs on at least one other is reported. Example: primary
                ' (A, 10, d1, 500) and secondary (A, 10, d1, 450) satisfy only the query with
                ' three equal keys and unequal values, giving one row with Invoice_Value 'Not
                ' Matched'. A Null key fails both = and <>, so such a pair appears in no query.
                ' UNION, unlike UNION ALL, drops repeated result rows.
                GSTR2 = "Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Not Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] <> sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] And pf.[Invoice_Value] = sf.[Invoice_Value] " & _
                         "Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Not Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] <> sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] And pf.[Invoice_Value] = sf.[Invoice_Value] " & _
                         "Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Not Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] <> sf.[Invoice_date] And pf.[Invoice_Value] = sf.[Invoice_Value] " & _
                         "Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Not Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] And pf.[Invoice_Value] <> sf.[Invoice_Value] " & _
                         "Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Not Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Not Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Not Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] <> sf.[Invoice_Number] And pf.[Invoice_date] <> sf.[Invoice_date] And pf.[Invoice_Value] <> sf.[Invoice_Value] " & _
                         "Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Not Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Not Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Not Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] <> sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] <> sf.[Invoice_date] And pf.[Invoice_Value] <> sf.[Invoice_Value] " & _
                         "Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Not Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Not Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Not Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] <> sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] <> sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] And pf.[Invoice_Value] <> sf.[Invoice_Value] " & _
                         "Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Not Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Not Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Not Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] <> sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] <> sf.[Invoice_Number] And pf.[Invoice_date] <> sf.[Invoice_date] And pf.[Invoice_Value] = sf.[Invoice_Value] " & _
                         "Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Not Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Not Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] <> sf.[Invoice_date] And pf.[Invoice_Value] <> sf.[Invoice_Value] " & _
                         "Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Not Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Not Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] <> sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] <> sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] And pf.[Invoice_Value] = sf.[Invoice_Value] " & _
                         "Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Not Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Not Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] <> sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] And pf.[Invoice_Value] <> sf.[Invoice_Value] " & _
                         "Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Not Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Not Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] <> sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] <> sf.[Invoice_date] And pf.[Invoice_Value] = sf.[Invoice_Value] " & _
                         "Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Not Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Not Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] <> sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] = sf.[Invoice_Number] And pf.[Invoice_date] = sf.[Invoice_date] And pf.[Invoice_Value] <> sf.[Invoice_Value] " & _
                         "Union Select pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],'Matched' as [GSTIN],pf.[Invoice_Number] as [p_Invoice_Number],sf.[Invoice_Number] as [s_Invoice_Number],'Not Matched' as [Invioce_Number],pf.[Invoice_date] as [p_Invoice_date], sf.[Invoice_date] as [s_Invoice_date],'Not Matched' as [Invoice_Date],pf.[Invoice_Value] as [p_Invoice_Value],sf.[Invoice_Value] as [s_Invoice_Value],'Matched' as [Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],sf.[Place_Of_Supply] as [s_Place_Of_Supply],pf.[Rate] as [p_Rate],sf.[Rate] as [s_Rate],pf.[Taxable_Value] as [p_Taxable_Value],sf.[Taxable_Value] as [s_Taxable_Value],pf.[IGST] as [p_IGST],sf.[IGST] as [s_IGST],pf.[CGST] as [p_CGST],sf.[CGST] as [s_CGST], pf.[SGST] as [p_SGST],sf.[SGST] as [s_SGST] from [" & tabname & "] pf, [" & setabname & "] sf where pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] And pf.[Invoice_Number] <> sf.[Invoice_Number] And pf.[Invoice_date] <> sf.[Invoice_date] And pf.[Invoice_Value] = sf.[Invoice_Value] "


            ' Details Mandatory joins seven queries with UNION ALL, tagging each row in a Comments
            ' column: Fully Matched, Only Primary, Only Secondary, Available In Primary Not In
            ' Secondary, Available In Secondary Not In Primary, GSTIN Null In Primary and GSTIN
            ' Null In Secondary. Each query is the same SQL as the single report of that name
            ' above, plus the tag.
            Case "Consolidate Matching"
                If gReCondtoDisp = "Details" Then
                    ' UNION ALL keeps every row, so one record can carry several comments. For
                    ' example, a primary row with a Null GSTIN_of_Supplier fails every equality in
                    ' the Only Primary test, so it is listed there as well as under GSTIN Null In
                    ' Primary.
                    If gReActualcond = "Mandatory" Then
                        ' A union takes its column names from its first query, so secondary rows
                        ' come out under the p_ names. The s_ aliases in later queries do not
                        ' change the result's headings, and columns line up only by position.
                        GSTR2 = "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST]," & _
                        "'Fully Matched' AS Comments " & _
                        "FROM [" & tabname & "] pf " & _
                        "WHERE pf.GSTIN_of_Supplier IN (SELECT sf.GSTIN_of_Supplier from [" & setabname & "] sf " & _
                        "WHERE pf.GSTIN_of_Supplier = sf.GSTIN_of_Supplier And pf.Invoice_Number IN (Select sf.Invoice_Number from [" & setabname & "] sf " & _
                        "Where pf.Invoice_Number = sf.Invoice_Number And pf.Invoice_Value IN (Select sf.Invoice_Value from [" & setabname & "] sf " & _
                        "Where pf.Invoice_Value = sf.Invoice_Value And pf.Invoice_date IN (Select sf.Invoice_date from [" & setabname & "] sf " & _
                        "Where pf.Invoice_date = sf.Invoice_date)))) " & _
                        "Union All " & _
                        "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST]," & _
                        "'Only Primary' AS Comments " & _
                        "FROM [" & tabname & "] pf " & _
                        "WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] " & _
                        "And pf.[Invoice_Number] = sf.[Invoice_Number] " & _
                        "And pf.[Invoice_date] = sf.[Invoice_date] " & _
                        "And pf.[Invoice_Value] = sf.[Invoice_Value]) " & _
                        "Union All " & _
                        "SELECT sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],sf.[Invoice_Number] as [s_Invoice_Number],sf.[Invoice_date] as [s_Invoice_date], sf.[Invoice_Value] as [s_Invoice_Value],sf.[Place_Of_Supply] as [s_Place_Of_Supply],sf.[Rate] as [s_Rate],sf.[Taxable_Value] as [s_Taxable_Value],sf.[IGST] as [s_IGST],sf.[CGST] as [s_CGST], sf.[SGST] as [s_SGST]," & _
                        "'Only Secondary' AS Comments " & _
                        "FROM [" & setabname & "] sf " & _
                        "WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] " & _
                        "And pf.[Invoice_Number] = sf.[Invoice_Number] " & _
                        "And pf.[Invoice_date] = sf.[Invoice_date] " & _
                        "And pf.[Invoice_Value] = sf.[Invoice_Value]) " & _
                        "Union All " & _
                        "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST]," & _
                        "'Available In Primary Not In Secondary' AS Comments " & _
                        "FROM [" & tabname & "] AS pf " & _
                        "WHERE pf.GSTIN_of_Supplier Not IN (SELECT sf.GSTIN_of_Supplier FROM [" & setabname & "] sf WHERE pf.GSTIN_of_Supplier = sf.GSTIN_of_Supplier " & _
                        "or pf.Invoice_Number Not IN (Select sf.Invoice_Number from [" & tabname & "] sf Where pf.Invoice_Number = sf.Invoice_Number " & _
                        "or pf.Invoice_Value not IN (Select sf.Invoice_Value from [" & tabname & "] sf Where pf.Invoice_Value = sf.Invoice_Value " & _
                        "or pf.Invoice_date Not IN (Select sf.Invoice_date  from [" & tabname & "] sf Where pf.Invoice_date = sf.Invoice_date " & _
                        "or pf.GSTIN_of_Supplier Not IN (SELECT pf.GSTIN_of_Supplier FROM [" & tabname & "] pf WHERE pf.GSTIN_of_Supplier Is Not NULL))))) " & _
                        "Union All " & _
                        "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST]," & _
                        "'Available In Secondary Not In Primary' AS Comments " & _
                        "FROM [" & setabname & "] AS pf " & _
                        "WHERE pf.GSTIN_of_Supplier Not IN (Select sf.GSTIN_of_Supplier FROM [" & tabname & "] sf WHERE pf.GSTIN_of_Supplier = sf.GSTIN_of_Supplier " & _
                        "or pf.Invoice_Number Not IN (Select sf.Invoice_Number  from [" & setabname & "] sf Where pf.Invoice_Number = sf.Invoice_Number " & _
                        "or pf.Invoice_Value Not IN (Select sf.Invoice_Value  from [" & setabname & "] sf Where pf.Invoice_Value = sf.Invoice_Value " & _
                        "or pf.Invoice_date Not IN (Select sf.Invoice_date  from [" & setabname & "] sf Where pf.Invoice_date = sf.Invoice_date " & _
                        "or pf.GSTIN_of_Supplier Not IN (Select pf.GSTIN_of_Supplier FROM [" & setabname & "] pf WHERE pf.GSTIN_of_Supplier Is Not NULL))))) " & _
                        "Union All " & _
                        "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST]," & _
                        "'GSTIN Null In Primary' AS Comments " & _
                        "FROM [" & tabname & "] pf " & _
                        "WHERE pf.[GSTIN_of_Supplier] Is NULL " & _
                        "Union All " & _
                        "SELECT sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],sf.[Invoice_Number] as [s_Invoice_Number],sf.[Invoice_date] as [s_Invoice_date], sf.[Invoice_Value] as [s_Invoice_Value],sf.[Place_Of_Supply] as [s_Place_Of_Supply],sf.[Rate] as [s_Rate],sf.[Taxable_Value] as [s_Taxable_Value],sf.[IGST] as [s_IGST],sf.[CGST] as [s_CGST], sf.[SGST] as [s_SGST]," & _
                        "'GSTIN Null In Secondary' AS Comments " & _
                        "FROM [" & setabname & "] sf " & _
                        "WHERE sf.[GSTIN_of_Supplier] Is NULL"
                    Else
                        If gReActualcond = "Optional" Then
                            ' Stacks SELECT * from both raw tables, each with a Comments column.
                            ' The union works only when tabname and setabname have the same number
                            ' of columns in compatible types, and the names come from tabname.
                            ' Condition2 serves both NOT EXISTS directions, Conditions 3 and 4 are
                            ' each followed by the ')' they must leave open, and any condition
                            ' rewritten by an earlier Summary call is used in its rewritten form.
                            GSTR2 = "SELECT *,'Fully Matched' AS Comments FROM [" & tabname & "] pf WHERE " & GSTR2_Condition1 & " Union All " & _
                        "SELECT *,'Only Primary' AS Comments FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE " & GSTR2_Condition2 & ") Union All " & _
                        "SELECT *,'Only Secondary' AS Comments FROM [" & setabname & "] sf WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE " & GSTR2_Condition2 & ") Union All " & _
                        "SELECT *,'Available In Primary Not In Secondary' AS Comments FROM [" & tabname & "] AS pf WHERE " & GSTR2_Condition3 & ") Union All " & _
                        "SELECT *,'Available In Secondary Not In Primary' AS Comments FROM [" & setabname & "] AS pf WHERE " & GSTR2_Condition4 & ") Union All " & _
                        "SELECT *,'GSTIN Null In Primary' AS Comments FROM [" & tabname & "] pf WHERE " & GSTR2_Condition5 & " Union All " & _
                        "SELECT *,'GSTIN Null In Secondary' AS Comments FROM [" & setabname & "] sf WHERE " & GSTR2_Condition6 & ""
                        End If
                    End If
                ElseIf gReCondtoDisp = "Summary" Then
                    If gReActualcond = "Mandatory" Then
                        ' Same seven-query UNION ALL, but over PrimaryTable_GSTR and
                        ' SecondaryTable_GSTR. Each query is grouped on all its selected columns
                        ' and carries the count column of its own source table: Count_PriFld for
                        ' queries reading the primary summary, Count_SecFld for those reading the
                        ' secondary one. The count column of the whole result takes its name from
                        ' the first query.
                        GSTR2 = "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.Count_" & Count_PriFld & "," & _
                        "'Fully Matched' AS Comments " & _
                        "FROM [" & PrimaryTable_GSTR & "] pf " & _
                        "WHERE pf.GSTIN_of_Supplier IN (SELECT sf.GSTIN_of_Supplier from [" & SecondaryTable_GSTR & "] sf " & _
                        "WHERE pf.GSTIN_of_Supplier = sf.GSTIN_of_Supplier And pf.Invoice_Number IN (Select sf.Invoice_Number from [" & SecondaryTable_GSTR & "] sf " & _
                        "Where pf.Invoice_Number = sf.Invoice_Number And pf.Invoice_Value IN (Select sf.Invoice_Value from [" & SecondaryTable_GSTR & "] sf " & _
                        "Where pf.Invoice_Value = sf.Invoice_Value And pf.Invoice_date IN (Select sf.Invoice_date from [" & SecondaryTable_GSTR & "] sf " & _
                        "Where pf.Invoice_date = sf.Invoice_date)))) " & _
                        "GROUP BY pf.[GSTIN_of_Supplier],pf.[Invoice_Number],pf.[Invoice_date],pf.[Invoice_Value],pf.[Place_Of_Supply],pf.[Rate],pf.[Taxable_Value],pf.[IGST],pf.[CGST], " & _
                        "pf.[SGST],pf.Count_" & Count_PriFld & " " & _
                        "Union All " & _
                        "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.Count_" & Count_PriFld & "," & _
                        "'Only Primary' AS Comments " & _
                        "FROM [" & PrimaryTable_GSTR & "] pf " & _
                        "WHERE NOT EXISTS(SELECT * FROM [" & SecondaryTable_GSTR & "] sf WHERE pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] " & _
                        "And pf.[Invoice_Number] = sf.[Invoice_Number] " & _
                        "And pf.[Invoice_date] = sf.[Invoice_date] " & _
                        "And pf.[Invoice_Value] = sf.[Invoice_Value]) " & _
                        "GROUP BY pf.[GSTIN_of_Supplier],pf.[Invoice_Number],pf.[Invoice_date],pf.[Invoice_Value],pf.[Place_Of_Supply],pf.[Rate],pf.[Taxable_Value],pf.[IGST],pf.[CGST], " & _
                        "pf.[SGST],pf.Count_" & Count_PriFld & " " & _
                        "Union All " & _
                        "SELECT sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],sf.[Invoice_Number] as [s_Invoice_Number],sf.[Invoice_date] as [s_Invoice_date], sf.[Invoice_Value] as [s_Invoice_Value],sf.[Place_Of_Supply] as [s_Place_Of_Supply],sf.[Rate] as [s_Rate],sf.[Taxable_Value] as [s_Taxable_Value],sf.[IGST] as [s_IGST],sf.[CGST] as [s_CGST], sf.[SGST] as [s_SGST],sf.Count_" & Count_SecFld & "," & _
                        "'Only Secondary' AS Comments " & _
                        "FROM [" & SecondaryTable_GSTR & "] sf " & _
                        "WHERE NOT EXISTS( SELECT * FROM [" & PrimaryTable_GSTR & "] pf WHERE pf.[GSTIN_of_Supplier] = sf.[GSTIN_of_Supplier] " & _
                        "And pf.[Invoice_Number] = sf.[Invoice_Number] " & _
                        "And pf.[Invoice_date] = sf.[Invoice_date] " & _
                        "And pf.[Invoice_Value] = sf.[Invoice_Value]) " & _
                        "GROUP BY sf.[GSTIN_of_Supplier],sf.[Invoice_Number],sf.[Invoice_date],sf.[Invoice_Value],sf.[Place_Of_Supply],sf.[Rate],sf.[Taxable_Value],sf.[IGST],sf.[CGST], " & _
                        "sf.[SGST],sf.Count_" & Count_SecFld & " " & _
                        "Union All " & _
                        "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.Count_" & Count_PriFld & "," & _
                        "'Available In Primary Not In Secondary' AS Comments " & _
                        "FROM [" & PrimaryTable_GSTR & "] AS pf " & _
                        "WHERE pf.GSTIN_of_Supplier Not IN (SELECT sf.GSTIN_of_Supplier FROM [" & SecondaryTable_GSTR & "] sf WHERE pf.GSTIN_of_Supplier = sf.GSTIN_of_Supplier " & _
                        "or pf.Invoice_Number Not IN (Select sf.Invoice_Number from [" & PrimaryTable_GSTR & "] sf Where pf.Invoice_Number = sf.Invoice_Number " & _
                        "or pf.Invoice_Value not IN (Select sf.Invoice_Value from [" & PrimaryTable_GSTR & "] sf Where pf.Invoice_Value = sf.Invoice_Value " & _
                        "or pf.Invoice_date Not IN (Select sf.Invoice_date  from [" & PrimaryTable_GSTR & "] sf Where pf.Invoice_date = sf.Invoice_date " & _
                        "or pf.GSTIN_of_Supplier Not IN (SELECT pf.GSTIN_of_Supplier FROM [" & PrimaryTable_GSTR & "] pf WHERE pf.GSTIN_of_Supplier Is Not NULL))))) " & _
                        "GROUP BY pf.[GSTIN_of_Supplier],pf.[Invoice_Number],pf.[Invoice_date],pf.[Invoice_Value],pf.[Place_Of_Supply],pf.[Rate],pf.[Taxable_Value],pf.[IGST],pf.[CGST], " & _
                        "pf.[SGST],pf.Count_" & Count_PriFld & " " & _
                        "Union All " & _
                        "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.Count_" & Count_SecFld & "," & _
                        "'Available In Secondary Not In Primary' AS Comments " & _
                        "FROM [" & SecondaryTable_GSTR & "] AS pf " & _
                        "WHERE pf.GSTIN_of_Supplier Not IN (Select sf.GSTIN_of_Supplier FROM [" & PrimaryTable_GSTR & "] sf WHERE pf.GSTIN_of_Supplier = sf.GSTIN_of_Supplier " & _
                        "or pf.Invoice_Number Not IN (Select sf.Invoice_Number  from [" & SecondaryTable_GSTR & "] sf Where pf.Invoice_Number = sf.Invoice_Number " & _
                        "or pf.Invoice_Value Not IN (Select sf.Invoice_Value  from [" & SecondaryTable_GSTR & "] sf Where pf.Invoice_Value = sf.Invoice_Value " & _
                        "or pf.Invoice_date Not IN (Select sf.Invoice_date  from [" & SecondaryTable_GSTR & "] sf Where pf.Invoice_date = sf.Invoice_date " & _
                        "or pf.GSTIN_of_Supplier Not IN (Select pf.GSTIN_of_Supplier FROM [" & SecondaryTable_GSTR & "] pf WHERE pf.GSTIN_of_Supplier Is Not NULL))))) " & _
                        "GROUP BY pf.[GSTIN_of_Supplier],pf.[Invoice_Number],pf.[Invoice_date],pf.[Invoice_Value],pf.[Place_Of_Supply],pf.[Rate],pf.[Taxable_Value],pf.[IGST],pf.[CGST], " & _
                        "pf.[SGST],pf.Count_" & Count_SecFld & " " & _
                        "Union All " & _
                        "SELECT pf.[GSTIN_of_Supplier] as [p_GSTIN_of_Supplier],pf.[Invoice_Number] as [p_Invoice_Number],pf.[Invoice_date] as [p_Invoice_date], pf.[Invoice_Value] as [p_Invoice_Value],pf.[Place_Of_Supply] as [p_Place_Of_Supply],pf.[Rate] as [p_Rate],pf.[Taxable_Value] as [p_Taxable_Value],pf.[IGST] as [p_IGST],pf.[CGST] as [p_CGST], pf.[SGST] as [p_SGST],pf.Count_" & Count_PriFld & "," & _
                        "'GSTIN Null In Primary' AS Comments " & _
                        "FROM [" & PrimaryTable_GSTR & "] pf " & _
                        "WHERE pf.[GSTIN_of_Supplier] Is NULL " & _
                        "GROUP BY pf.[GSTIN_of_Supplier],pf.[Invoice_Number],pf.[Invoice_date],pf.[Invoice_Value],pf.[Place_Of_Supply],pf.[Rate],pf.[Taxable_Value],pf.[IGST],pf.[CGST], " & _
                        "pf.[SGST],pf.Count_" & Count_PriFld & " " & _
                        "Union All " & _
                        "SELECT sf.[GSTIN_of_Supplier] as [s_GSTIN_of_Supplier],sf.[Invoice_Number] as [s_Invoice_Number],sf.[Invoice_date] as [s_Invoice_date], sf.[Invoice_Value] as [s_Invoice_Value],sf.[Place_Of_Supply] as [s_Place_Of_Supply],sf.[Rate] as [s_Rate],sf.[Taxable_Value] as [s_Taxable_Value],sf.[IGST] as [s_IGST],sf.[CGST] as [s_CGST], sf.[SGST] as [s_SGST],sf.Count_" & Count_SecFld & "," & _
                        "'GSTIN Null In Secondary' AS Comments " & _
                        "FROM [" & SecondaryTable_GSTR & "] sf " & _
                        "WHERE sf.[GSTIN_of_Supplier] Is NULL " & _
                        "GROUP BY sf.[GSTIN_of_Supplier],sf.[Invoice_Number],sf.[Invoice_date],sf.[Invoice_Value],sf.[Place_Of_Supply],sf.[Rate],sf.[Taxable_Value],sf.[IGST],sf.[CGST], " & _
                        "sf.[SGST],sf.Count_" & Count_SecFld & ""
                    Else
                        If gReActualcond = "Optional" Then
                            ' Before building the Optional summary union, Conditions 1 and 3 have
                            ' setabname redirected to SecondaryTable_GSTR, and Condition 4 has
                            ' tabname redirected to PrimaryTable_GSTR, as in the single Summary
                            ' reports. Conditions 2, 5 and 6 are used as written. Each replacement
                            ' is case-sensitive, covers every occurrence of the name text and is
                            ' written back to the shared fields, so an Optional Details call made
                            ' after this one uses the rewritten conditions.
                            If GSTR2_Condition1.Contains(setabname) Then
                                GSTR2_Condition1 = GSTR2_Condition1.Replace(setabname, "" & SecondaryTable_GSTR & "")
                            End If
                            If GSTR2_Condition3.Contains(setabname) Then
                                GSTR2_Condition3 = GSTR2_Condition3.Replace(setabname, "" & SecondaryTable_GSTR & "")
                            End If
                            If GSTR2_Condition4.Contains(tabname) Then
                                GSTR2_Condition4 = GSTR2_Condition4.Replace(tabname, "" & PrimaryTable_GSTR & "")
                            End If
                            ' Each query pairs a field list with its grouping list.
                            ' PrimaryTable_Flds with PrimaryTable_Flds3 serve the four queries
                            ' over PrimaryTable_GSTR, SecondaryTable_Flds with
                            ' SecondaryTable_Flds3 the two sf-aliased queries over
                            ' SecondaryTable_GSTR, and SecondaryTable_Flds4 with
                            ' SecondaryTable_Flds5 the pf-aliased Available In Secondary query.
                            ' All seven queries must produce the same column count, because UNION
                            ' ALL lines columns up by position; the Comments column comes last in
                            ' each.
                            GSTR2 = "SELECT " & PrimaryTable_Flds & ",'Fully Matched' AS Comments " & _
                            "FROM [" & PrimaryTable_GSTR & "] pf WHERE " & GSTR2_Condition1 & " Group By " & PrimaryTable_Flds3 & " Union All " & _
                            "SELECT " & PrimaryTable_Flds & ",'Only Primary' AS Comments FROM [" & PrimaryTable_GSTR & "] pf WHERE NOT EXISTS(SELECT * FROM [" & SecondaryTable_GSTR & "] sf WHERE " & GSTR2_Condition2 & ") Group By " & PrimaryTable_Flds3 & " Union All " & _
                            "SELECT " & SecondaryTable_Flds & ",'Only Secondary' AS Comments FROM [" & SecondaryTable_GSTR & "] sf WHERE NOT EXISTS( SELECT * FROM [" & PrimaryTable_GSTR & "] pf WHERE " & GSTR2_Condition2 & ") Group By " & SecondaryTable_Flds3 & " Union All " & _
                            "SELECT " & PrimaryTable_Flds & ",'Available In Primary Not In Secondary' AS Comments FROM [" & PrimaryTable_GSTR & "] AS pf WHERE " & GSTR2_Condition3 & ") Group By " & PrimaryTable_Flds3 & " Union All " & _
                            "SELECT " & SecondaryTable_Flds4 & ",'Available In Secondary Not In Primary' AS Comments FROM [" & SecondaryTable_GSTR & "] AS pf WHERE " & GSTR2_Condition4 & ") Group By " & SecondaryTable_Flds5 & " Union All " & _
                            "SELECT " & PrimaryTable_Flds & ",'GSTIN Null In Primary' AS Comments FROM [" & PrimaryTable_GSTR & "] pf WHERE " & GSTR2_Condition5 & " " & _
                            "Group By " & PrimaryTable_Flds3 & " Union All " & _
                            "SELECT " & SecondaryTable_Flds & ",'GSTIN Null In Secondary' AS Comments FROM [" & SecondaryTable_GSTR & "] sf WHERE " & GSTR2_Condition6 & " " & _
                            "Group By " & SecondaryTable_Flds3 & ""
                        End If
                    End If
                End If
        End Select
        ' GFName is set to GSTR2Matching on every call that does not throw, whichever branch ran
        ' and even when the result is Nothing. Its value therefore does not show which report or
        ' mode was built.
        GFName = "GSTR2Matching"
    End Function


End Class
