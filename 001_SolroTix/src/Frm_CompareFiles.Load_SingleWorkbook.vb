Option Compare Text

Imports System.IO
Imports System.Drawing.Printing
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports WINCER_Tab
Imports System.IO.FileInfo
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns before any query runs whenever a selection is missing or inconsistent. Otherwise it
    ''' ends by closing the form, unless one of the Exit Sub statements in the result handling
    ''' further down is taken.
    ''' </summary>
    Private Sub Load_SingleWorkbook()
        ' The error icons and both sheet-name lists are cleared first, so a rerun after a failed
        ' check does not keep marks or names from the earlier attempt.
        ErrorProvider1.Clear()
        EmptyGlobalVariables()
        Ary_CompareFiles.Clear()
        Ary_CompareFiles_Del.Clear()
        ' Each missing selection flags its control through ErrorProvider1, sends the user back to
        ' the first tab and stops before anything is built.
        If cboPrimarySheet.SelectedItem Is Nothing Then
            ErrorProvider1.SetError(cboPrimarySheet, "Select Primary sheet")
            Tab_Main.SelectedIndex = 0
            Exit Sub
        End If
        If cboSecondarySheet.SelectedItem Is Nothing Then
            ErrorProvider1.SetError(cboSecondarySheet, "Select Secondary sheet")
            Tab_Main.SelectedIndex = 0
            Exit Sub
        End If
        If CboGroupBy.SelectedItem Is Nothing Then
            ErrorProvider1.SetError(CboGroupBy, "Select Compare by field")
            Tab_Main.SelectedIndex = 0
            Exit Sub
        End If
        ' Index 0 must be the primary and index 1 the secondary sheet. The copy step near the end
        ' reads Ary_CompareFiles from index 0 upward and activates index 0 first.
        Ary_CompareFiles.Add(cboPrimarySheet.SelectedItem.ToString)
        Ary_CompareFiles.Add(cboSecondarySheet.SelectedItem.ToString)
        ' The source workbook's name is kept so it can be made active again after the result
        ' sheets are copied into a new workbook, which takes focus.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Both grouping queries select the same column name, A.[field], from each sheet, so the
        ' compare-by field must also be present in SecLstFld.
        If SecLstFld.Contains(CboGroupBy.SelectedItem.ToString) = False Then
            ErrorProvider1.SetError(CboGroupBy, "Selected compare by field is not available in the secondary sheet")
            Tab_Main.SelectedIndex = 0
            Exit Sub
        End If
        ' Only the last checked item in lstGrpSelFlds is kept as gReGroupBy; with two items
        ' checked, the lower one wins.
        For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
            If lstGrpSelFlds.GetItemChecked(i) = True Then
                gReGroupBy = lstGrpSelFlds.Items(i).ToString
            End If
        Next
        ' Visual Basic treats Nothing as an empty string when compared with a String, so an empty
        ' gReGroupBy also means no extra grouping field.
        If gReGroupBy <> Nothing Then
            If SecLstFld.Contains(gReGroupBy) = False Then
                MessageBox.Show("Selected Group By Field is not available in the secondary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Tab_Main.SelectedIndex = 2
                Exit Sub
            End If
            ' Under Option Compare Text this equality ignores case, so names differing only in
            ' letter case are treated as the same field.
            If CboGroupBy.SelectedItem.ToString = gReGroupBy Then
                MessageBox.Show("Compare By field and Group By field cannot be the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Tab_Main.SelectedIndex = 0
                Exit Sub
            End If
        End If
        Dim Primary_Ary As New ArrayList
        Dim Secondary_Ary As New ArrayList
        Dim Primary_Count As Integer = 0
        Dim Secondary_Count As Integer = 0
        ' Totals are only built when Opt_Both is checked; otherwise Primary_Ary and Secondary_Ary
        ' stay empty and no Total_, Pri_Total_ or Sec_Total_ columns are made. With it checked,
        ' each side needs at least one checked numeric field and both sides need the same number,
        ' or the method stops on the first tab.
        If Opt_Both.Checked = True Then           '' Asking user to select a numeric field.
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(i) = True Then
                    Primary_Ary.Add(CheckedListBox1.Items(i).ToString)
                    Primary_Count = Primary_Count + 1
                End If
            Next
            If Primary_Count = 0 Then             '' Asking user to select a numeric field under primary file.
                Tab_Main.SelectedIndex = 0
                MessageBox.Show("Select a numeric field to total in the Primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else                                  '' Asking user to select a numeric field under secondary file.
                For i As Integer = 0 To CheckedListBox2.Items.Count - 1
                    If CheckedListBox2.GetItemChecked(i) = True Then
                        Secondary_Ary.Add(CheckedListBox2.Items(i).ToString)
                        Secondary_Count = Secondary_Count + 1
                    End If
                Next
                If Secondary_Count = 0 Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Select a numeric field to total in the Secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            If Primary_Count <> Secondary_Count Then
                Tab_Main.SelectedIndex = 0
                MessageBox.Show("Selected numeric fields under Primary file and Secondary file are not the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        ' Any exception while building or rewriting the condition is swallowed, and the queries
        ' below use whatever gReActualcond holds at that point.
        Try
            ' Four cases set gReActualcond. OptAll with no text clears it; OptAll with text gives
            ' " WHERE " plus the text. OptRange adds an sc_no BETWEEN test on txtFrom and txtTo,
            ' either alone or after the text joined by AND; From 10 and To 20 with no text gives "
            ' WHERE  sc_no BETWEEN 10 AND 20". If neither option is checked, both globals keep
            ' their earlier values.
            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            End If
            ' Square brackets are removed so every field name can be matched as bare text and
            ' rebracketed, with the A alias, in one uniform form.
            If gReActualcond <> Nothing Then
                gReActualcond = gReActualcond.Replace("[", "")
                gReActualcond = gReActualcond.Replace("]", "")
                ' Only names from gCFAllFields that occur in the condition, checked
                ' case-sensitively by String.Contains, go into the pattern. Each is regex-escaped
                ' so a dot or parenthesis in a field name is matched literally.
                Dim fldNames As New List(Of String)
                For col As Integer = 0 To gCFAllFields.Count - 1
                    If gReActualcond.Contains(gCFAllFields(col)) Then
                        fldNames.Add(System.Text.RegularExpressions.Regex.Escape(gCFAllFields(col)))
                    End If
                Next
                If fldNames.Count > 0 Then
                    ' Sorting longest first makes the alternation try a longer name before a
                    ' shorter one that begins it, so "Amount Paid" becomes A.[Amount Paid] rather
                    ' than A.[Amount] followed by " Paid".
                    fldNames.Sort(Function(x, y) y.Length.CompareTo(x.Length))
                    ' A name is wrapped only when no word character touches either side and an
                    ' even number of single quotes follows it to the end, which places it outside
                    ' a quoted literal. With fields Amount and Name, " WHERE Amount > 100 AND Name
                    ' = 'Amount'" becomes " WHERE A.[Amount]  > 100 AND A.[Name]  = 'Amount'"; the
                    ' quoted Amount has one quote after it, so it is left alone.
                    gReActualcond = System.Text.RegularExpressions.Regex.Replace(gReActualcond, "(?<!\w)(" & String.Join("|", fldNames) & ")(?!\w)(?=(?:[^']*'[^']*')*[^']*$)", "A.[$1] ")
                End If
                ' The range test built above names sc_no without an alias, so it gets A here too.
                ' The LCase check ignores case, but Replace only changes the exact lower-case text
                ' sc_no.
                If LCase(gReActualcond).Contains("sc_no") Then
                    gReActualcond = gReActualcond.Replace("sc_no", "A.[sc_no]")
                End If
            End If
        Catch ex As Exception
        End Try

        StartPrB()
        Try
            Dim sQuery As String = Nothing
            Dim Grid_Query1 As String = Nothing
            Dim Grid_Query2 As String = Nothing
            Dim DispIncr_Val As String = Nothing
            ' Pri_Fields holds the single compare-by column: it is the grouping key of both
            ' temporary tables and the join key between them in gREQryStr.
            Dim Pri_Fields As String = CboGroupBy.SelectedItem.ToString
            Dim Pri_For_Update As String = Nothing
            Dim Sec_For_Update As String = Nothing
            Dim Pri_Ref_Fld As String = Nothing
            Dim Sec_Ref_Fld As String = Nothing
            Dim Pri_Dummy_Val As String = Nothing
            Dim Sec_Dummy_Val As String = Nothing
            ''Primary
            For i As Integer = 0 To Chk_PrimaryShtFlds.CheckedItems.Count - 1
                ' Each checked primary display field adds five pieces. For a text field Region:
                ' Pri_For_Update gets "A.[Region] as [Region], Count(A.[Region]) as
                ' [Count_Region],", Pri_Ref_Fld gets "A.[Region],", Pri_Dummy_Val gets "0,",
                ' Pri_DispFlds gets "A.[Region] As [Pri_Region]," and Pri_DispFlds1 gets "0 As
                ' [Pri_Region],". DispGroupBy1 and DispGroupBy2 also gain "A.[Region],".
                Dim tmpstr1 As String = Nothing
                tmpstr1 = Chk_PrimaryShtFlds.CheckedItems(i).ToString
                Pri_For_Update = Pri_For_Update & "A.[" & tmpstr1 & "] as [" & tmpstr1 & "], Count(A.[" & tmpstr1 & "]) as [Count_" & tmpstr1 & "],"
                Pri_Ref_Fld = Pri_Ref_Fld & "A.[" & tmpstr1 & "],"
                Pri_Dummy_Val = Pri_Dummy_Val & "0,"
                ' A field listed in gCFNum is summed instead, as "Sum(A.[Amount]) As
                ' [Pri_Sum_Amount],", and is kept out of the GROUP BY lists so the sum runs across
                ' the rows of each group.
                If gCFNum.Contains(tmpstr1) = True Then
                    Pri_DispFlds = Pri_DispFlds & "Sum(A.[" & tmpstr1 & "]) As [Pri_Sum_" & tmpstr1 & "],"
                    Pri_DispFlds1 = Pri_DispFlds1 & "0 As [Pri_Sum_" & tmpstr1 & "],"
                Else
                    Pri_DispFlds = Pri_DispFlds & "A.[" & tmpstr1 & "] As [Pri_" & tmpstr1 & "],"
                    Pri_DispFlds1 = Pri_DispFlds1 & "0 As [Pri_" & tmpstr1 & "],"
                    DispGroupBy1 = DispGroupBy1 & "A.[" & tmpstr1 & "],"
                    DispGroupBy2 = DispGroupBy2 & "A.[" & tmpstr1 & "],"
                End If
            Next
            Try
                ' With no primary field checked these strings are Nothing, so TrimEnd throws and
                ' the empty Catch leaves them Nothing. The comparisons against Nothing further
                ' down depend on that.
                Pri_Ref_Fld = Pri_Ref_Fld.TrimEnd(",")
                Pri_Dummy_Val = Pri_Dummy_Val.TrimEnd(",")
                Pri_DispFlds = Pri_DispFlds.TrimEnd(",")
                Pri_DispFlds1 = Pri_DispFlds1.TrimEnd(",")
                '' Take off the added comma in the last in the above strings
            Catch ex As Exception
            End Try
            ''Secondary
            For i As Integer = 0 To Chk_SecondaryShtFlds.CheckedItems.Count - 1
                ' Secondary fields are built the same way, still with alias A, because Com_2 is
                ' filled from the secondary sheet as A. Sec_Ref_Fld and Sec_DispFlds are switched
                ' to B later for the final query, while the DispGroupBy1 and DispGroupBy3 entries
                ' are written with B from the start.
                Dim tmpstr1 As String = Nothing
                tmpstr1 = Chk_SecondaryShtFlds.CheckedItems(i).ToString
                Sec_For_Update = Sec_For_Update & "A.[" & tmpstr1 & "] as [" & tmpstr1 & "], Count(A.[" & tmpstr1 & "]) as [Count_" & tmpstr1 & "],"
                Sec_Ref_Fld = Sec_Ref_Fld & "A.[" & tmpstr1 & "],"
                Sec_Dummy_Val = Sec_Dummy_Val & "0,"
                If gCFNum.Contains(tmpstr1) = True Then
                    Sec_DispFlds = Sec_DispFlds & "Sum(A.[" & tmpstr1 & "]) As [Sec_Sum_" & tmpstr1 & "],"
                    Sec_DispFlds1 = Sec_DispFlds1 & "0 As [Sec_Sum_" & tmpstr1 & "],"
                Else
                    Sec_DispFlds = Sec_DispFlds & "A.[" & tmpstr1 & "] As [Sec_" & tmpstr1 & "],"
                    Sec_DispFlds1 = Sec_DispFlds1 & "0 As [Sec_" & tmpstr1 & "],"
                    DispGroupBy1 = DispGroupBy1 & "B.[" & tmpstr1 & "],"
                    DispGroupBy3 = DispGroupBy3 & "B.[" & tmpstr1 & "],"
                End If
            Next
            Try
                Sec_Ref_Fld = Sec_Ref_Fld.TrimEnd(",")
                Sec_Dummy_Val = Sec_Dummy_Val.TrimEnd(",")
                Sec_DispFlds = Sec_DispFlds.TrimEnd(",")
                Sec_DispFlds1 = Sec_DispFlds1.TrimEnd(",")
                '' Take off the added comma in the last in the above strings
            Catch ex As Exception
            End Try

            ' These are the select lists for the two temporary tables, both keyed on the same
            ' compare-by column. With key InvoiceNo and no display fields, Grid_Query1 starts "
            ' A.[InvoiceNo] as [InvoiceNo], count(A.[InvoiceNo]) as [Count_InvoiceNo],".
            ' Concatenating a Nothing Pri_For_Update adds nothing.
            Grid_Query1 = " A.[" & Pri_Fields & "] as [" & Pri_Fields & "], count(A.[" & Pri_Fields & "]) as [Count_" & Pri_Fields & "]," & Pri_For_Update & ""
            DispIncr_Val = " A.[" & Pri_Fields & "] as [" & Pri_Fields & "], count(A.[" & Pri_Fields & "]) as [Count_" & Pri_Fields & "]," & Sec_For_Update & ""

            '' Create query for both primary and secondary to run totals on selected numeric fields
            For i As Integer = 0 To Primary_Ary.Count - 1
                ' Each checked numeric field adds a Total_ column. Its name must match the
                ' A.[Total_...] and B.[Total_...] references built later from the same arrays and
                ' from lstDifferenceFlds.
                Grid_Query1 = Grid_Query1 & "Sum(A.[" & Primary_Ary(i) & "]) as [Total_" & Primary_Ary(i).ToString & "],"
            Next
            Grid_Query1 = Grid_Query1.TrimEnd(",")   '' Take off the added comma in the last in the above strings
            For i As Integer = 0 To Secondary_Ary.Count - 1
                DispIncr_Val = DispIncr_Val & "Sum(A.[" & Secondary_Ary(i) & "]) as [Total_" & Secondary_Ary(i).ToString & "],"
            Next
            DispIncr_Val = DispIncr_Val.TrimEnd(",")   '' Take off the added comma in the last in the above strings
            Dim Grid_PriTot As String = Nothing                 '' define variable to add in the query to perform total
            Dim Grid_SecTot As String = Nothing                 '' define variable to perform the query and value wil be inserted into them 
            ''primary
            If Pri_Ref_Fld = Nothing Then
            Else
                ' A leading comma is added only when display fields exist, so they can follow the
                ' key in the GROUP BY clause. Each display field thus becomes part of the
                ' grouping, and Count_ on it counts non-null values per key and value combination.
                Grid_PriTot = "," & Pri_Ref_Fld
            End If
            ''secondary
            If Sec_Ref_Fld = Nothing Then
            Else
                Grid_SecTot = "," & Sec_Ref_Fld
            End If
            ' The SELECT ... INTO [;database=...].[table] form writes the grouped rows into a
            ' table of another database file. Primary rows come from tabname, while secondary rows
            ' come from the chosen sheet name plus "$", which addresses a whole worksheet. Both
            ' queries get the same gReActualcond, so any field it names must exist on both sheets.
            ' A group-by field, when set, is added to both the select list and the grouping.
            If gReGroupBy = Nothing Then
                sQuery = "Select " & Grid_Query1 & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1] from [" & tabname & "] A " & gReActualcond & " group by A.[" & Pri_Fields & "] " & Grid_PriTot & ""
                Grid_Query2 = "Select " & DispIncr_Val & " into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_2] from [" & cboSecondarySheet.SelectedItem.ToString & "$] A " & gReActualcond & " group by A.[" & Pri_Fields & "] " & Grid_SecTot & ""
            Else
                sQuery = "Select " & Grid_Query1 & ",[A].[" & gReGroupBy & "] as [" & gReGroupBy & "] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_1] from [" & tabname & "] A " & gReActualcond & " group by A.[" & Pri_Fields & "],[A].[" & gReGroupBy & "] " & Grid_PriTot & ""
                Grid_Query2 = "Select " & DispIncr_Val & ",[A].[" & gReGroupBy & "] as [" & gReGroupBy & "] into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Com_2] from [" & cboSecondarySheet.SelectedItem.ToString & "$] A " & gReActualcond & " group by A.[" & Pri_Fields & "],[A].[" & gReGroupBy & "] " & Grid_SecTot & ""
            End If
            ' SELECT ... INTO fails when its target table already exists, so both tables from an
            ' earlier run are removed first.
            DropIfExists("Com_1")
            DropIfExists("Com_2")
            Dim myConnection As OleDbConnection
            ' HDR=YES makes the first row of each sheet supply the column names that the bracketed
            ' field references rely on.
            myConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & sPath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Dim myCommand As OleDbCommand = Nothing
            Dim myDataAdapter As OleDbDataAdapter = Nothing
            myConnection.Open()
            ' Both statements share one connection, and the Finally disposes it even when the
            ' first fails. The exception then reaches the outer Catch, which reports it and closes
            ' the form without building any result.
            Try
                myCommand = New OleDbCommand(sQuery, myConnection)
                myCommand.ExecuteNonQuery()
                myCommand.Cancel()
                myCommand = New OleDbCommand(Grid_Query2, myConnection)
                myCommand.ExecuteNonQuery()
                myCommand.Cancel()
            Finally
                myConnection.Dispose()
            End Try
            'Primary 
            Dim Dif_Tot1 As String = Nothing
            Dim Dif_Tot2 As String = Nothing
            Dim Dif_Tot_Query1 As String = Nothing
            Dim Dif_Tot_Query2 As String = Nothing
            ' Dif_Tot1 reads the primary totals from Com_1, and Dif_Tot_Query1 gives zero columns
            ' with the same names for the secondary-only part of the union, so every part has the
            ' same columns. For Amount, Dif_Tot1 becomes ",A.[Total_Amount] as
            ' [Pri_Total_Amount],". The Total_ columns also go into DispGroupBy1 and DispGroupBy2
            ' because the grouped query selects them without aggregating.
            Try
                For i As Integer = 0 To Primary_Ary.Count - 1
                    Dif_Tot1 = Dif_Tot1 & "A.[Total_" & Primary_Ary(i) & "] as [Pri_Total_" & Primary_Ary(i).ToString & "],"
                    Dif_Tot_Query1 = Dif_Tot_Query1 & "0 as [Pri_Total_" & Primary_Ary(i).ToString & "],"
                    DispGroupBy1 = DispGroupBy1 & "A.[Total_" & Primary_Ary(i) & "],"
                    DispGroupBy2 = DispGroupBy2 & "A.[Total_" & Primary_Ary(i) & "],"
                Next
                ' Dif_Tot1 keeps its trailing comma, which separates it from Dif_Tot2 where the
                ' two sit side by side in gREQryStr.
                If Dif_Tot1 IsNot Nothing Then
                    Dif_Tot1 = "," & Dif_Tot1
                    Dif_Tot_Query1 = "," & Dif_Tot_Query1
                End If
                'Secondary 
                For i As Integer = 0 To Secondary_Ary.Count - 1
                    ' The secondary totals come from Com_2 as alias B, and Dif_Tot_Query2 gives
                    ' matching zero columns for the primary-only part.
                    Dif_Tot2 = Dif_Tot2 & "B.[Total_" & Secondary_Ary(i) & "] as [Sec_Total_" & Secondary_Ary(i).ToString & "],"
                    Dif_Tot_Query2 = Dif_Tot_Query2 & "0 as [Sec_Total_" & Secondary_Ary(i).ToString & "],"
                    DispGroupBy1 = DispGroupBy1 & "B.[Total_" & Secondary_Ary(i) & "],"
                    DispGroupBy3 = DispGroupBy3 & "B.[Total_" & Secondary_Ary(i) & "],"
                Next
                ' When Opt_Both is unchecked Dif_Tot2 is Nothing, so TrimEnd throws and the Catch
                ' skips the next statement, leaving both secondary strings Nothing.
                Dif_Tot2 = Dif_Tot2.TrimEnd(",")        '' Take off the added comma in the last in the above string
                Dif_Tot_Query2 = Dif_Tot_Query2.TrimEnd(",")      '' Take off the added comma in the last in the above string
            Catch ex As Exception
            End Try
            '' Take off the added comma in the last in the above strings
            DispGroupBy1 = DispGroupBy1.TrimEnd(",")
            ' DispGroupBy1 lists A and B columns for the matched part, DispGroupBy2 only A columns
            ' for the primary-only part, and DispGroupBy3 only B columns for the secondary-only
            ' part.
            DispGroupBy2 = DispGroupBy2.TrimEnd(",")
            DispGroupBy3 = DispGroupBy3.TrimEnd(",")
            'For Difference 
            Dim Dif_Main1 As String = Nothing
            Dim Dif_Main2 As String = Nothing
            Dim Dif_Main3 As String = Nothing
            Try
                ' Items are read as "PrimaryField--->SecondaryField" and split at the arrow, so a
                ' field name that holds a comma stays whole. "Amount--->Value" gives
                ' (A.[Total_Amount]-B.[Total_Value]) as [Diff_Pri_Sec_Amount]. Both names need a
                ' matching Total_ column, so they must be among the checked numeric fields.
                For j As Integer = 0 To lstDifferenceFlds.Items.Count - 1
                    Dim astr As String = lstDifferenceFlds.Items(j).ToString
                    Dim tempstr() As String = astr.Split(New String() {"--->"}, StringSplitOptions.None)
                    Dim str1 As String = "A.[Total_" & tempstr(0).ToString & "]"
                    Dim str2 As String = "B.[Total_" & tempstr(1).ToString & "]"
                    ' Dif_Main2 and Dif_Main3 subtract zero for the one-sided parts and keep the
                    ' primary name in the alias, so all three parts share a column name. For
                    ' "Amount--->Value" they give "(A.[Total_Amount]-0)" for primary-only and
                    ' "(B.[Total_Value]-0)" for secondary-only, both as [Diff_Pri_Sec_Amount].
                    Dif_Main1 = Dif_Main1 & "(" & str1 & "-" & str2 & ") as [Diff_Pri_Sec_" & tempstr(0).ToString & "],"
                    Dif_Main2 = Dif_Main2 & "(" & str1 & "-0) as [Diff_Pri_Sec_" & tempstr(0).ToString & "],"
                    Dif_Main3 = Dif_Main3 & "(" & str2 & "-0) as [Diff_Pri_Sec_" & tempstr(0).ToString & "],"
                Next
                ' With lstDifferenceFlds empty these strings are Nothing, so TrimEnd throws and
                ' the Catch leaves all three Nothing, and no difference columns appear. Otherwise
                ' the leading comma added next is needed because they follow Dif_Tot2, which ends
                ' without a comma.
                Dif_Main1 = Dif_Main1.TrimEnd(",") : Dif_Main2 = Dif_Main2.TrimEnd(",") : Dif_Main3 = Dif_Main3.TrimEnd(",")
                If Dif_Main1 IsNot Nothing Then
                    Dif_Main1 = "," & Dif_Main1 : Dif_Main2 = "," & Dif_Main2 : Dif_Main3 = "," & Dif_Main3
                End If
            Catch ex As Exception
            End Try
            Try
                ' Display field lists follow the Difference column, so each non-empty list gets a
                ' leading comma, as do its zero placeholders, and the secondary list is moved to
                ' alias B. Region checked on both sides gives ",A.[Region]" and ",B.[Region]".
                If Pri_Ref_Fld = Nothing Then
                    Sec_Ref_Fld = Sec_Ref_Fld.TrimStart(",")
                Else
                    Pri_Ref_Fld = "," & Pri_Ref_Fld : Pri_Dummy_Val = "," & Pri_Dummy_Val
                End If
                If Sec_Ref_Fld = Nothing Then
                Else
                    Sec_Ref_Fld = Sec_Ref_Fld.Replace("A.", "B.")
                    Sec_Ref_Fld = "," & Sec_Ref_Fld : Sec_Dummy_Val = "," & Sec_Dummy_Val
                End If
            Catch ex As Exception
            End Try
            Try
                ' The display lists used by the grouped query get the same treatment.
                ' Pri_DispFlds1 and Sec_DispFlds1 are the zero columns that stand in for the side
                ' a one-sided part has no table for.
                If Pri_DispFlds = Nothing Then
                    Sec_DispFlds = Sec_DispFlds.TrimStart(",")
                Else
                    Pri_DispFlds = "," & Pri_DispFlds : Pri_DispFlds1 = "," & Pri_DispFlds1
                End If
                If Sec_DispFlds = Nothing Then
                Else
                    Sec_DispFlds = Sec_DispFlds.Replace("A.", "B.")
                    Sec_DispFlds = "," & Sec_DispFlds : Sec_DispFlds1 = "," & Sec_DispFlds1
                End If
            Catch ex As Exception
            End Try
            ' With no checked display field, the query is three plain SELECTs joined by UNION ALL.
            ' The parts are keys in both tables (a comma join filtered on the key), keys only in
            ' Com_1 with a secondary count of 0, and keys only in Com_2 with a primary count of 0.
            ' Key INV1 counted 3 times in the primary and 2 in the secondary gives Difference 1. A
            ' key found only in the secondary, 4 times, gives 4, since the third part subtracts
            ' the other way.
            If Chk_PrimaryShtFlds.CheckedItems.Count = 0 And Chk_SecondaryShtFlds.CheckedItems.Count = 0 Then
                gREQryStr = "SELECT A.[" & Pri_Fields & "] as [" & Pri_Fields & "],A.[Count_" & Pri_Fields & "] as [Pri_Count_" & Pri_Fields & "],B.[Count_" & Pri_Fields & "] as [Sec_Count_" & Pri_Fields & "], ([Pri_Count_" & Pri_Fields & "]-[Sec_Count_" & Pri_Fields & "]) as [Difference]  " & Pri_Ref_Fld & " " & Sec_Ref_Fld & " " & Dif_Tot1 & " " & Dif_Tot2 & Dif_Main1 & " from [Com_1] as [A],[Com_2] as [B] where A.[" & Pri_Fields & "]=B.[" & Pri_Fields & "]  Union All SELECT A.[" & Pri_Fields & "] as [" & Pri_Fields & "],A.[Count_" & Pri_Fields & "] as [Pri_Count_" & Pri_Fields & "],0 as [Sec_Count_" & Pri_Fields & "], ([Pri_Count_" & Pri_Fields & "]-[Sec_Count_" & Pri_Fields & "]) as [Difference]    " & Pri_Ref_Fld & " " & Sec_Dummy_Val & " " & Dif_Tot1 & " " & Dif_Tot_Query2 & Dif_Main2 & " from [Com_1] as [A] WHERE NOT EXISTS (Select [" & Pri_Fields & "] from [Com_2] as [B] where A.[" & Pri_Fields & "]=B.[" & Pri_Fields & "]) Union All SELECT B.[" & Pri_Fields & "] as [" & Pri_Fields & "],0 as [Pri_Count_" & Pri_Fields & "],B.[Count_" & Pri_Fields & "] as [Sec_Count_" & Pri_Fields & "], ([Sec_Count_" & Pri_Fields & "]-[Pri_Count_" & Pri_Fields & "]) as [Difference]    " & Pri_Dummy_Val & " " & Sec_Ref_Fld & " " & Dif_Tot_Query1 & " " & Dif_Tot2 & Dif_Main3 & " from [Com_2] as [B] WHERE NOT EXISTS (Select [" & Pri_Fields & "] from [Com_1] as [A] where A.[" & Pri_Fields & "]=B.[" & Pri_Fields & "])"
            Else
                ' With display fields, the same three parts are grouped. Each selects Pri_Sum_ and
                ' Sec_Sum_ sums for numeric fields and groups on the key, its counts and the
                ' matching DispGroupBy list: DispGroupBy1 for the matched part, DispGroupBy2 for
                ' primary-only and DispGroupBy3 for secondary-only.
                gREQryStr = "SELECT A.[" & Pri_Fields & "] as [" & Pri_Fields & "],A.[Count_" & Pri_Fields & "] as [Pri_Count_" & Pri_Fields & "],B.[Count_" & Pri_Fields & "] as [Sec_Count_" & Pri_Fields & "], ([Pri_Count_" & Pri_Fields & "]-[Sec_Count_" & Pri_Fields & "]) as [Difference]  " & Pri_DispFlds & " " & Sec_DispFlds & " " & Dif_Tot1 & " " & Dif_Tot2 & Dif_Main1 & " from [Com_1] as [A],[Com_2] as [B] where A.[" & Pri_Fields & "]=B.[" & Pri_Fields & "] Group By A.[" & Pri_Fields & "],A.[Count_" & Pri_Fields & "],B.[Count_" & Pri_Fields & "]," & DispGroupBy1 & "  Union All SELECT A.[" & Pri_Fields & "] as [" & Pri_Fields & "],A.[Count_" & Pri_Fields & "] as [Pri_Count_" & Pri_Fields & "],0 as [Sec_Count_" & Pri_Fields & "], ([Pri_Count_" & Pri_Fields & "]-[Sec_Count_" & Pri_Fields & "]) as [Difference]    " & Pri_DispFlds & " " & Sec_DispFlds1 & " " & Dif_Tot1 & " " & Dif_Tot_Query2 & Dif_Main2 & " from [Com_1] as [A] WHERE NOT EXISTS (Select [" & Pri_Fields & "] from [Com_2] as [B] where A.[" & Pri_Fields & "]=B.[" & Pri_Fields & "]) Group By A.[" & Pri_Fields & "],A.[Count_" & Pri_Fields & "]," & DispGroupBy2 & "  Union All SELECT B.[" & Pri_Fields & "] as [" & Pri_Fields & "],0 as [Pri_Count_" & Pri_Fields & "],B.[Count_" & Pri_Fields & "] as [Sec_Count_" & Pri_Fields & "], ([Sec_Count_" & Pri_Fields & "]-[Pri_Count_" & Pri_Fields & "]) as [Difference]    " & Pri_DispFlds1 & " " & Sec_DispFlds & " " & Dif_Tot_Query1 & " " & Dif_Tot2 & Dif_Main3 & " from [Com_2] as [B] WHERE NOT EXISTS (Select [" & Pri_Fields & "] from [Com_1] as [A] where A.[" & Pri_Fields & "]=B.[" & Pri_Fields & "]) Group By B.[" & Pri_Fields & "],B.[Count_" & Pri_Fields & "]," & DispGroupBy3 & " "
            End If
            ' The bracketed key and the secondary worksheet name are stored in shared fields,
            ' which the audit-log copies below read.
            gReFirstFld = Nothing : gReFirstFld = "[" & Pri_Fields & "]" : gReSecFld = cboSecondarySheet.SelectedItem.ToString & "$"
            ' gReIncrVal becomes the bracketed SecFileFldOrder list, such as [Code],[Amount]; an
            ' empty list makes TrimEnd throw on Nothing and leaves it Nothing.
            gReIncrVal = Nothing
            Try
                For p As Integer = 0 To SecFileFldOrder.Count - 1
                    gReIncrVal = gReIncrVal & "[" & SecFileFldOrder(p).ToString & "],"
                Next
                gReIncrVal = gReIncrVal.TrimEnd(",")
            Catch ex As Exception
            End Try
            ' GFName is copied into the audit fields here, before it is set to CompareFiles below,
            ' so those two fields take the value it holds at this point.
            EmptyAuditLogVariables()
            ALgRechkFunc = GFName : ALgRetypofFunc = GFName
            ALgReFirstFld = gReFirstFld : ALgReSecFld = gReSecFld : ALgReMinVal = gReMinVal : ALgReMaxVal = gReMaxVal : ALgReIncrVal = gReIncrVal
            ALgRePeriodType = setabname : ALgReCondtoDisp = gReCondtoDisp : ALgReActualcond = gReActualcond : ALgReRngFrom = gReRngFrom : ALgReRngTo = gReRngTo : ALgReintFld = gReintFld
            ' Chk_ResultOptions selects the result-sheet mode. Each flag holding the text True
            ' adds one sheet, in this order: it sets Check_DisplayResult and gRePeriodType to the
            ' mode name, calls the matching Prog_ method, binds the results and writes them with
            ' Load_to_Excel_Sheet. Total_SheetCount counts the sheets for the copy step below.
            If Chk_ResultOptions.Checked = True Then
                GFName = "CompareFiles"
                If Avl_In_Primary = "True" Then
                    Total_SheetCount = Total_SheetCount + 1
                    Check_DisplayResult = "OnlyIn_Primary" : gRePeriodType = "OnlyIn_Primary"
                    Using frmNav As New FrmNavigate()
                    Prog_Primary()
                    With frmNav
                        If (FrmResultsEarlyBinding() = True) Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                ' A mode with no rows, or a failed binding, ends the whole method
                                ' here. Later modes are skipped, the Using still disposes frmNav,
                                ' and the form stays open because Me.Close is never reached.
                                EndProgressBar() : MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                Load_to_Excel_Sheet()
                            End If
                        Else : MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar() : Exit Sub
                        End If
                    End With
                    End Using
                End If
                If Avl_In_Secondary = "True" Then
                    Total_SheetCount = Total_SheetCount + 1
                    Check_DisplayResult = "OnlyIn_Secondary" : gRePeriodType = "OnlyIn_Secondary"
                    Using frmNav As New FrmNavigate()
                    Prog_Secondary()
                    With frmNav
                        If (FrmResultsEarlyBinding() = True) Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar() : MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                Load_to_Excel_Sheet()
                            End If
                        Else : MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar() : Exit Sub
                        End If
                    End With
                    End Using
                End If
                If Inc_Primary_Dec_Secondary = "True" Then
                    Total_SheetCount = Total_SheetCount + 1
                    Check_DisplayResult = "Inc_Pri_Dec_Sec" : gRePeriodType = "Inc_Pri_Dec_Sec"
                    Using frmNav As New FrmNavigate()
                    Prog_Inc_Primary_Desc_Secondary()
                    With frmNav
                        If (FrmResultsEarlyBinding() = True) Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar() : MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                Load_to_Excel_Sheet()
                            End If
                        Else : MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar() : Exit Sub
                        End If
                    End With
                    End Using
                End If
                If Inc_Secondary_Dec_Primary = "True" Then
                    Total_SheetCount = Total_SheetCount + 1
                    Check_DisplayResult = "Inc_Sec_Dec_Pri" : gRePeriodType = "Inc_Sec_Dec_Pri"
                    Using frmNav As New FrmNavigate()
                    Prog_Inc_Seconday_Desc_Primary()
                    With frmNav
                        If (FrmResultsEarlyBinding() = True) Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar() : MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                Load_to_Excel_Sheet()
                            End If
                        Else : MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar() : Exit Sub
                        End If
                    End With
                    End Using
                End If
                ' This mode calls Prog_Primary just like the first one; only the All_In_PriSec
                ' mode name set above tells them apart.
                If No_Change_Pri_Sec = "True" Then
                    Total_SheetCount = Total_SheetCount + 1
                    Check_DisplayResult = "All_In_PriSec" : gRePeriodType = "All_In_PriSec"
                    Using frmNav As New FrmNavigate()
                    Prog_Primary()
                    With frmNav
                        If (FrmResultsEarlyBinding() = True) Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar() : MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                Load_to_Excel_Sheet()
                            End If
                        Else : MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar() : Exit Sub
                        End If
                    End With
                    End Using
                End If

                If Consolidate_List = "True" Then
                    Total_SheetCount = Total_SheetCount + 1
                    Check_DisplayResult = "Consolidate_List" : gRePeriodType = "Consolidate_List"
                    Using frmNav As New FrmNavigate()
                    Prog_Consolidate()
                    With frmNav
                        If (FrmResultsEarlyBinding() = True) Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar() : MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                Load_to_Excel_Sheet()
                            End If
                        Else : MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar() : Exit Sub
                        End If
                    End With
                    End Using
                End If
                ' Default_Location leaves the result sheets in the source workbook and only adds
                ' an index sheet when asked. User_Location copies them into a new workbook and
                ' saves it.
                If Save_Location = "Default_Location" Then
                    If IndexSheet_Opt = "True" Then
                        IndexSheet()
                    End If
                ElseIf Save_Location = "User_Location" Then
                    Try
                        ' folderPath always ends with one backslash. "C:\Out" becomes "C:\Out\",
                        ' while "C:\Out\" first becomes "C:\Out\\", which contains a double
                        ' backslash and is trimmed back to "C:\Out\".
                        Dim folderPath As String = Assigned_Location_Path & "\"
                        If folderPath.Contains("\\") Then
                            folderPath = folderPath.TrimEnd("\")
                            folderPath = folderPath & "\"
                        End If
                        ' The leading space is part of the saved name, and the same string is used
                        ' to find the new workbook again after sheets are deleted.
                        NewFileName = " " & Assigned_Location_FileName & ".xlsx"
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        ' Total_SheetCount + 2 is the number of names read from Ary_CompareFiles:
                        ' the two source sheets plus one per result sheet, so one result sheet
                        ' gives case 3. Copying several selected sheets without a destination puts
                        ' them into a new workbook, which becomes active, so SaveAs below saves
                        ' that copy. A count outside 3 to 8 copies nothing.
                        Select Case Total_SheetCount + 2
                            Case 3
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CompareFiles(0), Ary_CompareFiles(1), Ary_CompareFiles(2)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_CompareFiles(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CompareFiles(0), Ary_CompareFiles(1), Ary_CompareFiles(2)}).Copy()
                            Case 4
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CompareFiles(0), Ary_CompareFiles(1), Ary_CompareFiles(2), Ary_CompareFiles(3)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_CompareFiles(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CompareFiles(0), Ary_CompareFiles(1), Ary_CompareFiles(2), Ary_CompareFiles(3)}).Copy()
                            Case 5
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CompareFiles(0), Ary_CompareFiles(1), Ary_CompareFiles(2), Ary_CompareFiles(3), Ary_CompareFiles(4)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_CompareFiles(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CompareFiles(0), Ary_CompareFiles(1), Ary_CompareFiles(2), Ary_CompareFiles(3), Ary_CompareFiles(4)}).Copy()
                            Case 6
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CompareFiles(0), Ary_CompareFiles(1), Ary_CompareFiles(2), Ary_CompareFiles(3), Ary_CompareFiles(4), Ary_CompareFiles(5)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_CompareFiles(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CompareFiles(0), Ary_CompareFiles(1), Ary_CompareFiles(2), Ary_CompareFiles(3), Ary_CompareFiles(4), Ary_CompareFiles(5)}).Copy()
                            Case 7
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CompareFiles(0), Ary_CompareFiles(1), Ary_CompareFiles(2), Ary_CompareFiles(3), Ary_CompareFiles(4), Ary_CompareFiles(5), Ary_CompareFiles(6)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_CompareFiles(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CompareFiles(0), Ary_CompareFiles(1), Ary_CompareFiles(2), Ary_CompareFiles(3), Ary_CompareFiles(4), Ary_CompareFiles(5), Ary_CompareFiles(6)}).Copy()
                            Case 8
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CompareFiles(0), Ary_CompareFiles(1), Ary_CompareFiles(2), Ary_CompareFiles(3), Ary_CompareFiles(4), Ary_CompareFiles(5), Ary_CompareFiles(6), Ary_CompareFiles(7)}).Select()
                                Globals.ThisAddIn.Application.Sheets(Ary_CompareFiles(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CompareFiles(0), Ary_CompareFiles(1), Ary_CompareFiles(2), Ary_CompareFiles(3), Ary_CompareFiles(4), Ary_CompareFiles(5), Ary_CompareFiles(6), Ary_CompareFiles(7)}).Copy()
                        End Select

                        ChDir(folderPath)
                        ' xlOpenXMLWorkbook matches the .xlsx extension. Any failure in this block
                        ' is reported and jumps to SkipDelete, so no sheets are deleted from the
                        ' source workbook.
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(folderPath & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)
                    Catch ex As Exception
                        EndProgressBar()
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo SkipDelete
                    End Try

                    Try
                        If Save_Location = "User_Location" Then
                            ' The source workbook is reactivated so Sheets() refers to it while
                            ' deleting each name in Ary_CompareFiles_Del. DisplayAlerts is
                            ' switched off around each delete so Excel does not ask for
                            ' confirmation.
                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                            For i As Integer = 0 To Ary_CompareFiles_Del.Count - 1
                                Dim tmpstr1 As String = Nothing
                                tmpstr1 = Ary_CompareFiles_Del(i).ToString
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.Sheets(tmpstr1).Delete()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                            Next
                            Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                        End If
                        If Save_Location = "User_Location" Then
                            ' In the new workbook, the secondary sheet is moved to the second
                            ' position, directly after the first sheet.
                            Globals.ThisAddIn.Application.Sheets(cboSecondarySheet.SelectedItem.ToString).Select()
                            Globals.ThisAddIn.Application.Sheets(cboSecondarySheet.SelectedItem.ToString).Move(Before:=Globals.ThisAddIn.Application.Sheets(2))
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' The index sheet goes into the active workbook, which is the new copy at
                        ' this point, and that workbook is saved again; errors here are ignored.
                        If IndexSheet_Opt = "True" Then
                            IndexSheet()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Else
                Try
                    GFName = "CompareFiles"
                    ' In template mode nothing is run. The two table-building queries and
                    ' gREQryStr are logged through ALgReMinVal, ALgReMaxVal and gReintFld, with
                    ' each single quote doubled, the usual escape inside a quoted SQL string.
                    If eCTemp = "Yes" Then
                        temp_GFunName = "Relate- Compare Files"
                        ALgReMinVal = sQuery.Replace("'", "''")
                        ALgReMaxVal = Grid_Query2.Replace("'", "''")
                        gReintFld = gREQryStr.Replace("'", "''")
                        AddTo_TemplateLog(1)
                    Else
                        Using frmNav As New FrmNavigate()
                        STartProgressBar()
                        With frmNav
                            ' When percentage differences are requested, frmNav classifies and
                            ' exports the rows, a CalculatePercDiff method runs, and the method
                            ' returns without an audit-log entry, without showing the grid and
                            ' without closing the form.
                            If (Chk_PercDiff_Primary.Checked = True And Chk_PercDiff_Secondary.Checked = True) Then
                                If (FrmResultsEarlyBinding() = True) Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar() : MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    Else
                                        .LoadClassify()
                                        .ExportToExcel()
                                        CalculatePercDiffPriSec()
                                        Exit Sub
                                    End If
                                Else : MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar() : Exit Sub
                                End If
                            ElseIf (Chk_PercDiff_Primary.Checked = True) Then
                                If (FrmResultsEarlyBinding() = True) Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar() : MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    Else
                                        .LoadClassify()
                                        .ExportToExcel()
                                        CalculatePercDiffPri()
                                        Exit Sub
                                    End If
                                Else : MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar() : Exit Sub
                                End If
                            ElseIf (Chk_PercDiff_Secondary.Checked = True) Then
                                If (FrmResultsEarlyBinding() = True) Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar() : MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    Else
                                        .LoadClassify()
                                        .ExportToExcel()
                                        CalculatePercDiffPri()
                                        Exit Sub
                                    End If
                                Else : MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar() : Exit Sub
                                End If
                            Else
                                If (FrmResultsEarlyBinding() = True) Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar() : MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                Else : MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : Exit Sub
                                End If
                                ' The plain path logs the row count and then shows the grid
                                ' modally; the form is closed only after the grid is dismissed.
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                .DataGridView1.DoubleBuffered(True)
                                .ShowDialog()
                                .Dispose()
                            End If
                        End With
                        End Using
                    End If
                Catch ex As Exception
                    ' Errors in this branch are reported, and execution still continues to
                    ' SkipDelete, which closes the form.
                    EndProgressBar()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If
' Reached both at the normal end and by the GoTo after a failed save.
SkipDelete:
            Me.Close()
        Catch ex As Exception
            ' Any exception not handled above, such as a failed table-building query, is shown,
            ' and the form is then closed.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Me.Close()
    End Sub

End Class
