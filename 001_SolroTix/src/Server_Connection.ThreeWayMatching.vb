Option Compare Text

Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Newtonsoft.Json

Imports System.Net.Mail
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports WF = System.Windows.Forms
Imports System.Net.Http
Imports WincerWinForms.ExpandableGridView.ExpandableGridView
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Net.Mime.MediaTypeNames
Imports System.Runtime.InteropServices
Imports System.Web

Partial Public Class Server_Connection

    Public Shared Function ThreeWayMatching() As String
        Dim Query As String = Nothing

        Dim SpecificFieldds As String = Replace(gReIncrVal, ",sf." & (gReSecFld) & " as s_" & (gReSecFld) & ",tf." & (gReSecFld) & " as t_" & (gReSecFld), Nothing, , , CompareMethod.Text)
        Select Case gReintFld
            Case "Records From Both the Files"
                Dim Opposite_Obj As String = Nothing
                AItem = AItem.replace("$", "")
                Query = "Select distinct " & AddSQLQuotes(SpecificFieldds) & " from [" & PriTable & "] pf, " & setabname & " where " & AItem & ""
            Case "Unmatched Records from both Tables"
                Query = "Select distinct " & AddSQLQuotes(gReMinVal) & " from [" & PriTable & "] pf where " & gReFirstFld & " Not In (select " & gReSecFld & " from [" & setabname & "] sf) UNION Select " & gReMaxVal & " from [" & setabname & "] sf where " & gReSecFld & " Not In (select " & gReFirstFld & " from [" & PriTable & "] pf) AND " & gReSecFld & " Not In (select " & gReSecFld & " from [" & ThdTable & "] tf) UNION Select " & AddSQLQuotes(StableFlds) & " from [" & ThdTable & "] tf where " & gReSecFld & " Not In (select " & gReFirstFld & " from [" & PriTable & "] pf)"
            Case "All Primary Files"
                Query = "SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & " FROM [" & PriTable & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE pf." & (gReFirstFld) & " = sf." & (gReSecFld) & ") AND NOT EXISTS (SELECT * From [" & ThdTable & "] tf WHERE pf." & (gReFirstFld) & " = tf." & (gReSecFld) & ")"
            Case "All Secondary Files"
                Query = "SELECT DISTINCT " & AddSQLQuotes(gReMaxVal) & " FROM [" & setabname & "] sf WHERE NOT EXISTS(SELECT * FROM [" & PriTable & "] pf WHERE  sf." & (gReSecFld) & " = pf." & (gReFirstFld) & ") AND NOT EXISTS (SELECT * From [" & ThdTable & "] tf Where sf." & (gReSecFld) & " = tf." & (gReSecFld) & ")"
            Case "All Records in Primary"
                Query = "SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & " FROM [" & PriTable & "] pf, [" & setabname & "] sf, [" & ThdTable & "] tf WHERE pf." & (gReFirstFld) & " = sf." & (gReSecFld) & " And pf." & (gReFirstFld) & " = tf." & (gReSecFld) & ""
            Case "All Records in Both Files"
                Query = "Select distinct " & StableFlds & " From [" & PriTable & "] UNION Select distinct " & StableFlds & " From [" & setabname & "] UNION Select distinct " & StableFlds & " From [" & ThdTable & "]"
        End Select
        GFName = "3_WayMatching"
        Return Query
    End Function

    Public Shared Function FillWithLeading() As Object
        Dim Query As String = "SELECT *, RIGHT('" & (gReFirstFld) & "' + CONVERT(VARCHAR(" & (gReSecFld) & "), " & gReIncrVal & "), " & (gReSecFld) & ") AS FillZeros_" & gReIncrVal & " From [" & Svr_gReTblNo & "]"
        GFName = "Fill With Leading Zeros"
        Return Query
    End Function

End Class
