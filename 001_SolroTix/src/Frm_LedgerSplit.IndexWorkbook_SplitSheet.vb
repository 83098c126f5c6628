' Builds an index sheet in the active Excel workbook that lists chosen .xls files from a folder,
' and also holds the form's help handler and a converter from DataTable to ADODB recordset.
' IndexWorkbook_SplitSheet reads metadata for the folder files whose full paths appear in the
' supplied list. It inserts a new sheet before the active one, writes a formatted header row and
' then one hyperlinked row per match, and names the sheet through ListOfSheetNames. Option Compare
' Text makes plain string comparisons in this file case-insensitive. The converter defines every
' field, opens the recordset and only then appends the rows.
Option Compare Text

Imports Microsoft.Office.Tools.Excel

Partial Public Class Frm_LedgerSplit
  Inherits System.Windows.Forms.Form

#Region "Fucntions to split Index of workbook into worksheet "
  Private Function IndexWorkbook_SplitSheet(ByVal filepath As String, ByVal SplitSheetbookList As ArrayList)

    Dim str As String = ""

    'read folder name.
    Dim di As New IO.DirectoryInfo(filepath)

    ' A three-letter extension pattern in GetFiles also matches longer extensions such as .xlsx,
    ' so those files can be listed too.
    Dim aryFi As IO.FileInfo() = di.GetFiles("*.xls")
    Dim fi As IO.FileInfo

    Dim varArrayList_FileName As ArrayList = New ArrayList()
    Dim varArrayList_FilePath As ArrayList = New ArrayList()

    Dim varArrayList_FileSize As ArrayList = New ArrayList()

    Dim varArrayList_LastAccessTime As ArrayList = New ArrayList()
    Dim varArrayList_CreationTime As ArrayList = New ArrayList()
    Dim varArrayList_LastWriteTime As ArrayList = New ArrayList()
    Dim varArrayList_IsReadOnly As ArrayList = New ArrayList()

    Dim systemsheet As Object
    ' The active sheet's name is captured so the new sheet can be inserted before it. Adding the
    ' sheet makes it active, so every later ActiveSheet and Application.Cells call writes to the
    ' new sheet.
    systemsheet = Globals.ThisAddIn.Application.ActiveSheet.Name()

    Dim shSummary As Object
    shSummary = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Globals.ThisAddIn.Application.Sheets(systemsheet), Type.Missing, Type.Missing, Type.Missing)


    With Globals.ThisAddIn.Application.ActiveSheet
      .Columns(1).ClearContents()
      .Cells(1, 1) = "WorkBook"
      .Cells(1, 2) = "Path"
      .cells(1, 3) = "Type"
      .cells(1, 4) = "FileSize"
      .cells(1, 5) = "DateCreated"
      .cells(1, 6) = "LastAccessTime"
      .cells(1, 7) = "LastWriteTime"
      .cells(1, 8) = "ReadOnlyFile"
      ' BackColor for Whole HeadeRow
      Dim R As Integer
      ' Header formatting covers columns 1 to 8, matching the eight captions written above.
      For R = 1 To 8
        .cells(1, R).font.bold = True
        .Cells(1, R).Font.Color = RGB(40, 30, 40)
        .cells(1, R).Interior.ColorIndex = 34
      Next R
    End With

    ' List all .xls files for the current directory.
    For Each fi In aryFi
      Dim a As Integer = 0
      ' Each file is checked against every list entry, so a path listed twice adds that file
      ' twice. A file that is absent from the list is skipped.
      For a = 0 To SplitSheetbookList.Count - 1
        If LCase(SplitSheetbookList.Item(a).ToString()) = LCase(fi.FullName) Then
          ' The size is in KB, rounded with Math.Round's default banker's rounding. For example,
          ' 1536 bytes gives 1.5 and rounds to 2, while 2560 bytes gives 2.5 and also rounds to 2.
          str = Math.Round(fi.Length / 1024).ToString
          varArrayList_FileName.Add(fi.Name)
          varArrayList_FilePath.Add(fi.FullName)
          varArrayList_FileSize.Add(str)
          varArrayList_LastAccessTime.Add(fi.LastAccessTime)
          varArrayList_CreationTime.Add(fi.CreationTime)
          varArrayList_LastWriteTime.Add(fi.LastWriteTime)
          varArrayList_IsReadOnly.Add(fi.IsReadOnly)
        End If
      Next
    Next fi
    Dim f As Integer
    ' The seven lists are filled together, so index f refers to the same file in each. Data starts
    ' at sheet row f + 2 because row 1 holds the headers.
    For f = 0 To varArrayList_FilePath.Count - 1
      Globals.ThisAddIn.Application.Cells(f + 2, 1).value = varArrayList_FileName(f)
      Globals.ThisAddIn.Application.Cells(f + 2, 1).columnwidth = 40

      ' The formula replaces the plain name just written, so the cell shows the file name and
      ' links to the full path.
      Globals.ThisAddIn.Application.Cells(f + 2, 1).Formula = "=HYPERLINK(""" & varArrayList_FilePath(f) & """,""" & varArrayList_FileName(f) & """)"
      Globals.ThisAddIn.Application.Cells(f + 2, 2).value = varArrayList_FilePath(f)
      Globals.ThisAddIn.Application.Cells(f + 2, 2).columnwidth = 100

      Globals.ThisAddIn.Application.Cells(f + 2, 3).value = "WorkBook"
      Globals.ThisAddIn.Application.Cells(f + 2, 3).columnwidth = 10

      Globals.ThisAddIn.Application.Cells(f + 2, 4).value = varArrayList_FileSize(f) & "  KB"
      Globals.ThisAddIn.Application.Cells(f + 2, 4).columnwidth = 8

      Globals.ThisAddIn.Application.Cells(f + 2, 5).value = varArrayList_CreationTime(f)
      Globals.ThisAddIn.Application.Cells(f + 2, 5).columnwidth = 15

      Globals.ThisAddIn.Application.Cells(f + 2, 6).value = varArrayList_LastAccessTime(f)
      Globals.ThisAddIn.Application.Cells(f + 2, 6).columnwidth = 20

      Globals.ThisAddIn.Application.Cells(f + 2, 7).value = varArrayList_LastWriteTime(f)
      Globals.ThisAddIn.Application.Cells(f + 2, 7).columnwidth = 20

      Globals.ThisAddIn.Application.Cells(f + 2, 8).value = varArrayList_IsReadOnly(f)
      Globals.ThisAddIn.Application.Cells(f + 2, 8).columnwidth = 15
    Next f

    Dim strVarableName As String
    strVarableName = "SplitIndexWorkbook"
    ' The name from ListOfSheetNames is tried first. If renaming throws, the helper is called
    ' again with that name and the result is applied with no further handler.
    Dim TabName As String = ListOfSheetNames(strVarableName)

    Try
      Globals.ThisAddIn.Application.ActiveSheet.Name = TabName
    Catch ex As Exception
      TabName = ListOfSheetNames(TabName)
      Globals.ThisAddIn.Application.ActiveSheet.Name = TabName
    End Try

    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
    ' Autofit runs last, so it replaces the fixed column widths set in the row loop.
    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
    ' The result is always an empty string whatever was listed.
    Return String.Empty
  End Function
#End Region

  Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
    ' sCAAT mode uses its own help file. Otherwise the first set flag among BI, TS and Pro picks
    ' the file, and the general help file is the fallback.
    If Svr_sCAAT_Active Then
      Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "SplitSheetByValues.html")
    ElseIf Not Svr_sCAAT_Active Then
      If eCAAT_BI_SelectState = True Then
        Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "LedgerSplit.html")
      ElseIf eCAAT_TS_SelectState = True Then
        Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "LedgerSplit.html")
      ElseIf eCAAT_Pro_SelectState = True Then
        Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "SplitSheetByValues.html")
      Else
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SplitSheetByValues.html")
      End If
    End If
  End Sub

#Region "Convert to Active Data Object "

  Private Function convertToADODB_For_sCAAT(ByRef inTable As DataTable) As ADODB.Recordset

    '// Create a new Recordset
    Dim outRecordset As ADODB.Recordset = New ADODB.Recordset()

    ' A client-side cursor lets the recordset be opened and filled without a connection, as a
    ' standalone in-memory set.
    outRecordset.CursorLocation = ADODB.CursorLocationEnum.adUseClient

    Dim f As ADODB.Fields = outRecordset.Fields

    '// Create fields in Recordset with same Name and Type
    For Each col As DataColumn In inTable.Columns
      ' Fields must be appended before Open. Each field copies the column's name, translated type
      ' and maximum length, and it is marked nullable only when the column allows DBNull.
      f.Append(col.ColumnName, GlobalVariable1.TranslateType(col.DataType), col.MaxLength, If(col.AllowDBNull, ADODB.FieldAttributeEnum.adFldIsNullable, ADODB.FieldAttributeEnum.adFldUnspecified))
    Next

    '// Open the Recordset
    outRecordset.Open(Type.Missing, Type.Missing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, 0)

    Dim count As Integer = inTable.Columns.Count

    '// Put Table records into  Recordset records
    For Each row As DataRow In inTable.Rows
      ' AddNew starts a new record, and the following field assignments fill that record.
      outRecordset.AddNew(Type.Missing, Type.Missing)

      For i As Integer = 0 To inTable.Columns.Count - 1
        ' TimeSpan values are stored as their string form, such as "01:30:00", instead of being
        ' assigned directly.
        If row(i).[GetType]().ToString().Equals("System.TimeSpan") Then
          f(i).Value = row(i).ToString()
          Continue For
        End If
        f(i).Value = row(i)
      Next
    Next

    Return outRecordset

  End Function
#End Region

End Class
