' Runs a transposition check on an imported table and writes the flagged rows to a new Excel
' worksheet. The Load handler reads every row of the sheet named by tabname into dgv_NumChRes. For
' each row it compares the columns whose headers match Column1 and column2, so the caller must set
' those fields before the form loads. Rows whose two values look like reordered digits go into
' dgv_Result and are then copied onto a freshly added sheet. The form closes itself once the run
' ends. Option Compare Text makes the string and character = tests below case-insensitive.
Option Compare Text

Public Class Frm_NumberCheckerResult
    Public Trans_op As Integer = 0
    Public Miss_op As Integer
    Public Column1 As String = Nothing
    Public column2 As String = Nothing
    Public DateFld As New ArrayList
    Public gSQLDataset As New DataSet
    Private Sub Frm_NumberCheckerResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim strtab As String = Nothing
        Dim fldorder As String = Nothing
        Try
            ' Date column names are copied here so that the matching output columns can be given a
            ' date format after export.
            For i = 0 To gCFDate.Count - 1
                DateFld.Add(gCFDate(i).ToString)
            Next
            For x = 0 To gCFOrderFields.Count - 1
                If Svr_sCAAT_Active = False Then
                    If gCFDate.Contains(gCFOrderFields(x).ToString) Then
                        fldorder = fldorder & "CDATE([" & gCFOrderFields(x).ToString & "]),"
                    Else
                        fldorder = fldorder & "[" & gCFOrderFields(x).ToString & "],"
                    End If
                End If

            Next
            fldorder = fldorder.TrimEnd(",")
        Catch ex As Exception
        End Try

        ' When Svr_sCAAT_Active is True no query runs, and gSQLDataset keeps whatever it already
        ' holds.
        If Svr_sCAAT_Active = False Then
            strtab = "Select * from [" & tabname & "]"
            gSQLDataset = GetqueryResult_Initial(strtab)
        End If
        dgv_NumChRes.DataSource = gSQLDataset.Tables(0).DefaultView

        ' Only dt1 is filled. It gets the same headers as the source grid, so copied cells line up
        ' by index.
        Dim dt As DataTable
        Dim dt1 As DataTable
        dt = New DataTable()
        dt1 = New DataTable
        For i = 0 To dgv_NumChRes.Columns.Count - 1
            dt1.Columns.Add(dgv_NumChRes.Columns(i).HeaderText)
            dt.Columns.Add(dgv_NumChRes.Columns(i).HeaderText)
        Next
        ' If a header matches neither name, its index stays 0 and column 0 is compared instead.
        Dim FLD1 As Integer
        Dim FLD2 As Integer
        For j = 0 To dgv_NumChRes.Columns.Count - 1
            If dgv_NumChRes.Columns(j).HeaderText = Column1 Then
                FLD1 = j
            End If

            If dgv_NumChRes.Columns(j).HeaderText = column2 Then
                FLD2 = j
            End If
        Next

        ' Each value is read as text, so numbers are compared by their printed digits.
        For i = 0 To dgv_NumChRes.Rows.Count - 1
            Dim nvalue1 As String = dgv_NumChRes.Rows(i).Cells(FLD1).Value.ToString
            Dim nvalue2 As String = dgv_NumChRes.Rows(i).Cells(FLD2).Value.ToString
            ' Only values of equal length that differ can count as a transposition. Equal values
            ' and values of different lengths are skipped.
            If Len(nvalue1) = Len(nvalue2) Then
                If nvalue1 = nvalue2 Then
                Else
                    Dim IsMatched As Boolean = False
                    Dim StringChars1() As Char
                    Dim StringChars2() As Char
                    StringChars1 = nvalue1
                    StringChars2 = nvalue2

                    ' Splitting on "." checks the whole part and the decimal part separately, so a
                    ' digit cannot move across the decimal point. A value with more than one dot
                    ' falls through to IsMatched = False.
                    Dim nvalue1Parts As String() = nvalue1.Split(".")
                    Dim nvalue2Parts As String() = nvalue2.Split(".")
                    If nvalue1Parts.Length = 1 And nvalue2Parts.Length = 1 Then
                        ' This is a membership test, not a count. Each character of the second
                        ' value only has to appear somewhere in the first. For example, "1234" and
                        ' "1243" match, and so do "1123" and "1233".
                        For xx As Integer = 0 To StringChars1.Count - 1
                            If Not (StringChars1.Contains(StringChars2(xx))) Then
                                IsMatched = False
                                Exit For
                            Else
                                IsMatched = True
                            End If
                        Next
                    ElseIf nvalue1Parts.Length = 2 And nvalue2Parts.Length = 2 Then
                        Dim val2_P1 As String = nvalue2Parts(0)
                        Dim val2_P2 As String = nvalue2Parts(1)
                        Dim StringChars2_P1() As Char
                        Dim StringChars2_P2() As Char
                        StringChars2_P1 = val2_P1
                        StringChars2_P2 = val2_P2

                        Dim val1_P1 As String = nvalue1Parts(0)
                        Dim val1_P2 As String = nvalue1Parts(1)
                        Dim StringChars1_P1() As Char
                        Dim StringChars1_P2() As Char

                        StringChars1_P1 = val1_P1
                        StringChars1_P2 = val1_P2

                        ' For example, "12.5" and "21.5" give the parts "12"/"21" and "5"/"5". The
                        ' first part matches, so the decimal part is checked next and also
                        ' matches.
                        For xx As Integer = 0 To StringChars2_P1.Count - 1
                            If Not (StringChars1_P1.Contains(StringChars2_P1(xx))) Then
                                IsMatched = False
                                Exit For
                            Else
                                IsMatched = True
                            End If
                        Next

                        ' The decimal part is tested only if the whole part already matched, so a
                        ' failure in either part leaves IsMatched False.
                        If IsMatched = True Then
                            For xx As Integer = 0 To StringChars2_P2.Count - 1
                                If Not (StringChars1_P2.Contains(StringChars2_P2(xx))) Then
                                    IsMatched = False
                                    Exit For
                                Else
                                    IsMatched = True
                                End If
                            Next
                        End If
                    Else
                        IsMatched = False
                    End If

                    ' Once the values are known to differ, the first mismatched position is enough
                    ' to copy the whole grid row into dt1. Exit For keeps that row from being
                    ' added twice.
                    If IsMatched = True Then
                        For z = 0 To StringChars1.Count - 1
                            If StringChars1(z) = StringChars2(z) Then
                            Else
                                Dim QryStr As String = Nothing
                                Dim newrow As DataRow = dt1.NewRow
                                For k As Integer = 0 To dgv_NumChRes.Columns.Count - 1
                                    newrow(k) = dgv_NumChRes.Rows(i).Cells(k).Value
                                Next
                                dt1.Rows.Add(newrow)
                                Exit For

                            End If
                        Next
                    End If

                End If
            End If
        Next
        dgv_Result.DataSource = dt1

        ' The output sheet name comes from tabname. Quotes are stripped and then "$" is removed,
        ' so "'Sales$'" becomes "Sales" and the sheet is named "NC_TranspositionErrorSales".
        Dim sht As String = tabname
        Try
            sht = sht.Replace("'", "")
        Catch ex As Exception
        End Try
        Dim sht1 As String = Nothing
        If Svr_sCAAT_Active = False Then
            sht1 = sht.Replace("$", "")
        End If
        Dim tabname1 As String = Nothing
        tabname1 = "NC_TranspositionError" & sht1
        If Svr_sCAAT_Active = False Then
            ' The new sheet is added before the source sheet and becomes the active sheet, which
            ' the renaming and the cell writes below depend on.
            Dim sht2 = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.Sheets(sht1))
        End If

        Dim sheetname As String = tabname1
        sheetname = Trim$(sheetname)
        ' Excel sheet names hold at most 31 characters, so longer names keep only their first 31.
        If Len(sheetname) >= 32 Then sheetname = sheetname.Remove(31)
' Renaming is retried until it succeeds. Each failure passes the name through ListOfSheetNames
' again before the next attempt.
checknames:
        Try
            sheetname = ListOfSheetNames(sheetname)
            If Svr_sCAAT_Active = False Then
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
            End If
        Catch ex As Exception
            sheetname = ListOfSheetNames(sheetname)
            GoTo checknames
        End Try
        ' If no rows were flagged, the empty sheet just added is selected and deleted. Screen
        ' updating is off while it is deleted.
        If dgv_Result.Rows.Count = 0 Then
            Globals.ThisAddIn.Application.Sheets(sheetname).Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            System.Windows.Forms.MessageBox.Show("No transposition records found.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Headers go in row 1 and the flagged rows start at row 2. Grid row i and column k map
            ' to sheet cell (i + 2, k + 1).
            For i As Integer = 0 To dgv_Result.Rows.Count - 1
                For k As Integer = 0 To dgv_Result.Columns.Count - 1
                    For j As Integer = 1 To dgv_Result.Columns.Count
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j) = dgv_Result.Columns(j - 1).HeaderText
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(i + 2, k + 1) = dgv_Result.Item(k, i).Value.ToString
                    Next
                Next
            Next
            Try
                For i = 0 To dgv_Result.ColumnCount - 1
                    ' Output columns listed in DateFld get the m/d/yyyy format. Afterwards cell A1
                    ' is selected.
                    If DateFld.Contains(dgv_Result.Columns(i).Name.ToString) Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i + 1).entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                    End If
                Next
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
            Catch ex As Exception
            End Try
            System.Windows.Forms.MessageBox.Show("Transposition check completed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills a DataSet from Qry. When gREeCAATDemo is set it reads the fixed .mdb file. Otherwise
    ''' it reads the workbook s with HDR=YES, so the first sheet row supplies the column names. If
    ''' the fill throws, the error is swallowed and an empty DataSet is returned.
    ''' </summary>
    Function GetqueryResult_Initial(ByVal Qry As String) As DataSet
        Dim dtset As New DataSet
        Try
            Dim cn As New OleDb.OleDbConnection
            Dim cmd As New OleDb.OleDbCommand
            If gREeCAATDemo Then
                cn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                cn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            cmd = New OleDb.OleDbCommand(Qry, cn)

            Dim da As New OleDb.OleDbDataAdapter
            da = New OleDb.OleDbDataAdapter(cmd)
            da.Fill(dtset)
        Catch ex As Exception
        End Try
        Return dtset
    End Function
    ''' <summary>
    ''' Both buttons only close the form. The check itself runs entirely in Load.
    ''' </summary>
    Private Sub btn_Ok_Click(sender As Object, e As EventArgs) Handles btn_Ok.Click
        Me.Close()
    End Sub
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

End Class
