' Gives the add-in two jobs that work through shared state in GlobalVariable1. HttpReplace asks
' the server reached by Response_TallyRequest for its application folder and leaves an empty
' tallyhttp.log there. Select_Sheet_based_on_Templates reads the active workbook through the ACE
' OLE DB provider to fill the shared field lists, the sheet list, the quoted table name and the
' row count. It reports problems only by setting CheckVal to 1, so callers read the shared fields
' after it returns. Option Compare Text makes = comparisons of strings here ignore case, while
' .NET calls such as Contains, StartsWith and Replace still match case exactly.
Option Compare Text

Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Xml
Imports System.Data.SqlClient
Imports WINCER_PF
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.Ribbon35
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Management


Partial Public Class GlobalVariable1





    ''' <summary>
    ''' Asks for ApplicationPath, cleans the reply, takes the RESULT text as a folder and leaves an
    ''' empty tallyhttp.log in it. A request or parse failure ends the progress bar, turns screen
    ''' updating back on and shows a message, while an empty reply or empty RESULT just returns.
    ''' </summary>
    Public Shared Sub HttpReplace()
        Dim outputTallyPath As String = Nothing ' Variable to store combined address
        Dim OutputstrApplicationPath As String = Nothing

        RequestXML = Nothing

        Dim strDirec As String
        Dim filename As String

        Try

            ' The request is stored in the shared RequestXML before Response_TallyRequest is
            ' called; it asks for the $$SysInfo function with the ApplicationPath parameter.
            RequestXML = "<ENVELOPE><HEADER><VERSION>1</VERSION><TALLYREQUEST>Export</TALLYREQUEST><TYPE>Function</TYPE><ID>$$SysInfo</ID></HEADER><BODY><DESC><FUNCPARAMLIST><PARAM>ApplicationPath</PARAM></FUNCPARAMLIST></DESC></BODY></ENVELOPE>"
            OutputstrApplicationPath = Nothing

            'Replace ? in the path string
            OutputstrApplicationPath = Response_TallyRequest()

            Try
                ' A Nothing reply makes Replace throw; the empty Catch swallows it and the check
                ' below ends the sub.
                OutputstrApplicationPath = OutputstrApplicationPath.Replace("?", "")
            Catch ex As Exception
            End Try

        Catch ex As Exception
            EndProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show("Error in Tally Connection: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        ' Under Option Compare Text both Nothing and an empty string equal vbNullString here, so
        ' either exits quietly.
        If OutputstrApplicationPath = vbNullString Then
            Exit Sub
        End If

        'To Save The Output Application Path in String

        Dim input As String = OutputstrApplicationPath

        'Remove occurrences of &#13;&#10; from the string
        Try
            Dim result As String = input
            ' The entity text is removed as literal characters before parsing, so encoded CR, LF
            ' and quote characters never reach the parsed RESULT text. The paired entity is listed
            ' first so a CR LF sequence goes in one match.
            Dim escapeRegex As New Regex("&#13;&#10;|&#10;|&#13;|&quot;", RegexOptions.Compiled)
            Dim output As String = escapeRegex.Replace(result, "")
            OutputstrApplicationPath = output
        Catch ex As Exception
        End Try

        'Code for fetching only Valued File Folder in XML Tag When Query with SQL Function rather than Send Data

        Try
            ' Load the XML data
            Dim xmlDoc As New XmlDocument()
            ' With no resolver, references to external resources in the reply are not fetched.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(New StringReader(OutputstrApplicationPath))

            ' Select all BODY nodes
            Dim bodyNodes As XmlNodeList = xmlDoc.DocumentElement.SelectNodes("/ENVELOPE/BODY")

            Dim dataNodes As XmlNodeList

            Dim resultText As String = Nothing
            ' resultText is declared outside the loops, so a DATA node with no RESULT keeps the
            ' previous value through the swallowed error. After the loops outputTallyPath holds
            ' the RESULT of the last DATA node under any BODY.
            For Each node As XmlNode In bodyNodes
                dataNodes = node.SelectNodes("DATA")

                For Each dataNodeObj As XmlNode In dataNodes
                    Try
                        resultText = dataNodeObj.SelectSingleNode("RESULT").InnerText

                    Catch ex As Exception
                    End Try

                    outputTallyPath = resultText
                Next
            Next
        Catch ex As Exception
            EndProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        If String.IsNullOrEmpty(outputTallyPath) Then
            Exit Sub
        End If

        strDirec = outputTallyPath

        ' For example, a RESULT of C:\Server gives C:\Server\tallyhttp.log.
        filename = strDirec & "\tallyhttp.log"
        Dim sw As FileStream = Nothing
        ' Both branches end with a zero-length log: an existing file is deleted and recreated, and
        ' disposing the stream at End Using closes it.
        If Not File.Exists(filename) Then
            sw = File.Create(filename)
            'no need for Close(), sw.Close() because of the using block.
            Using (sw)

            End Using

        Else
            File.Delete(filename)
            sw = File.Create(filename)

            'no need for Close(), sw.Close() because of the using block.
            Using (sw)

            End Using

        End If


    End Sub

    ''' <summary>
    ''' Fills the shared field lists from the active sheet and checks them. Every path returns
    ''' String.Empty, so success shows as CheckVal still Nothing and failure as CheckVal = 1.
    ''' </summary>
    Public Shared Function Select_Sheet_based_on_Templates() As String
        Dim IR As Integer

        UndoFileLocation = Nothing


        CheckVal = Nothing



        Dim DT_FetchCol As New DataTable

        Dim cnn As OleDbConnection = New OleDbConnection
        Dim DT_Sheets As New DataTable
        objExcel = Globals.ThisAddIn.Application
        Dim connection As String

        Dim IW As Integer


        connection = ""

        ' s is the file path the OLE DB connections below open.
        s = objExcel.ActiveWorkbook.FullName
        WBName = objExcel.ActiveWorkbook.Name

        objWorkBook = objExcel.ActiveWorkbook
        'select active sheet name
        AVSheet = objExcel.ActiveSheet.Name
        AVSIndex = objExcel.ActiveSheet.index
        If GFName = "SplitSheetByGroup" Then
        End If


        ' These lists are shared, so they are emptied first; otherwise columns from an earlier
        ' sheet would stay in them.
        gCFNum.Clear()
        gCFDate.Clear()
        gCFMoney.Clear()
        gCFStr.Clear()
        gCFAllFields.Clear()

        AvailableSheets.Clear()

        Current_TabName = AVSheet

        Dim SelectSheetQuery As String
        Try
            Dim DT_TotalRows As New DataTable
            ' HDR=YES makes the provider take the first row of each sheet as column names.
            cnn = New OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
            cnn.Open()
            DT_Sheets = cnn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            Dim DumyForm As New DumyComboForm

            For IW = 0 To DT_Sheets.Rows.Count - 1

                Dim SheetName As String = DT_Sheets.Rows(IW)("TABLE_NAME").ToString
                ' Schema rows for defined print areas are left out, so only sheet tables reach the
                ' combo box and AvailableSheets.
                If SheetName.Contains("$Print_Area") Then
                Else
                    'Add Available sheets To Combo Box For Automatic Sheet Selection
                    DumyForm.ComboBox1.Items.Add(SheetName)


                    AvailableSheets.Add(SheetName)
                End If
            Next IW


            Dim DT_ColCount As DataTable


            ' The provider names a sheet table with a trailing $, and names with a space, a
            ' leading digit or symbol, or the listed punctuation are wrapped in quotes. For
            ' example, Ledger becomes Ledger$ and Sales 2024 becomes 'Sales 2024$'.
            If AVSheet.Contains(" ") Then
                tabname = "'" & AVSheet & "$'"
            ElseIf AVSheet.StartsWith("0") Or AVSheet.StartsWith("1") Or AVSheet.StartsWith("2") Or AVSheet.StartsWith("3") Or AVSheet.StartsWith("4") Or AVSheet.StartsWith("5") Or AVSheet.StartsWith("6") Or AVSheet.StartsWith("7") Or AVSheet.StartsWith("8") Or AVSheet.StartsWith("9") Then
                tabname = "'" & AVSheet & "$'"
            ElseIf AVSheet.StartsWith("@") Or AVSheet.StartsWith("!") Or AVSheet.StartsWith("#") Or AVSheet.StartsWith("$") Or AVSheet.StartsWith("%") Or AVSheet.StartsWith("^") Or AVSheet.StartsWith("&") Or AVSheet.StartsWith("*") Or AVSheet.StartsWith("`") Then
                tabname = "'" & AVSheet & "$'"
            ElseIf AVSheet.Contains("-") Or AVSheet.Contains(".") Or AVSheet.Contains(",") Or AVSheet.Contains("@") Or AVSheet.Contains("!") Or AVSheet.Contains("#") Or AVSheet.Contains("$") Or AVSheet.Contains("%") Or AVSheet.Contains("^") Or AVSheet.Contains("&") Or AVSheet.Contains("*") Or AVSheet.Contains("`") Then
                tabname = "'" & AVSheet & "$'"
            Else
                tabname = AVSheet & "$"
            End If

            ' The column schema is filtered by tabname, so it lists only the active sheet's
            ' columns.
            DT_ColCount = cnn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname})
            Dim IcC As Integer
            For IcC = 0 To DT_ColCount.Rows.Count - 1
                If DT_Sheets.Rows(IR)("TABLE_TYPE").ToString = "TABLE" Then
                    ' Each column goes into one type list by its provider DATA_TYPE code and also
                    ' into gCFAllFields; a code outside every Case is left out of all lists.
                    Select Case DT_ColCount.Rows(IcC)("DATA_TYPE")
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            gCFNum.Add(DT_ColCount.Rows(IcC)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(DT_ColCount.Rows(IcC)("COLUMN_NAME").ToString)
                        Case 130, 201, 129, 202
                            gCFStr.Add(DT_ColCount.Rows(IcC)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(DT_ColCount.Rows(IcC)("COLUMN_NAME").ToString)
                        Case 7, 133, 135, 131
                            gCFDate.Add(DT_ColCount.Rows(IcC)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(DT_ColCount.Rows(IcC)("COLUMN_NAME").ToString)
                        Case 6
                            gCFMoney.Add(DT_ColCount.Rows(IcC)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(DT_ColCount.Rows(IcC)("COLUMN_NAME").ToString)
                    End Select
                End If
            Next IcC
            cnn.Close()

            gCFOrderFields.Clear()
            Dim SCount As Object
            ' Header texts are read from row 1 of the live sheet, one cell per used column; blank
            ' cells are skipped.
            SCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For j As Object = 1 To SCount
                If (Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).value IsNot Nothing) Then
                    Dim str As String
                    str = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).value
                    ' Dots become # because the provider turns a dot in a column name into #,
                    ' which keeps gCFOrderFields comparable with the schema names.
                    str = str.Replace(".", "#")
                    gCFOrderFields.Add(str)

                End If
            Next j

            ' More than 225 header names sets CheckVal = 1 and warns, but the checks below still
            ' run.
            If gCFOrderFields.Count > 225 Then
                CheckVal = 1
                MessageBox.Show("No of fields is exceeds more than 225.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception
            ' Any error in the block above is treated as a read-only file.
            Dim check As String = ex.Message
            cnn.Close()
            If (MessageBox.Show("Read Only Excel File ! You can not perform any eCAAT Functionality in this file. " & vbCrLf & " If you want to perform any eCAAT Functions on this file, " & vbCrLf & " Please create a Copy of the File. " & vbCrLf & " Click OK to Create a Copy of this file. ", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.OK) Then

                Dim splitpath As String
                splitpath = s
                Dim Filename As String() = System.Text.RegularExpressions.Regex.Split(splitpath, "\.(?=[^.]*$)")
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False


                ' The path is cut at its last dot. For example, C:\Audit\Ledger.xlsx is saved as
                ' C:\Audit\Ledger_Copy.XLSX.
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(Filename(0) & "_Copy.XLSX")

                ' DisplayAlerts stays off until after Save, so neither the copy nor the save shows
                ' an Excel prompt.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True




            Else
                ' Cancelling skips the row count and column checks and goes straight to the final
                ' field checks.
                GoTo Outside
            End If

        End Try


        Try
            ' A new connection is opened because the first one was closed; if it fails, CheckVal =
            ' 1 and only the final checks run.
            cnn = New OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""))
            cnn.Open()
        Catch ex3 As Exception
            CheckVal = 1
            GoTo Outside
        End Try

        ' With HDR=YES the count leaves out the header row, so a sheet with a header and 10 data
        ' rows stores 10 in gCFTotalRows.
        SelectSheetQuery = "select count(*) from [" & tabname & "]"

        Dim SelectSheetCommand As New OleDbCommand(SelectSheetQuery, cnn)
        SelectSheetCommand.CommandType = CommandType.Text
        Dim Reader As OleDbDataReader
        Try


            Reader = SelectSheetCommand.ExecuteReader()

            While Reader.Read
                gCFTotalRows = Reader(0).ToString
            End While
            Reader.Close()
        Catch ex2 As Exception
            ' Only the provider's missing-object message ends the function early with CheckVal =
            ' 1; any other error just sets the row count to 0.
            If ex2.Message.Contains("Make sure the object exists and that you spell its name and the path name correctly") Then
                CheckVal = 1
                MessageBox.Show("Workbook Name and Filepath is incorrect.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cnn.Close()
                Return String.Empty
            Else
                gCFTotalRows = 0
            End If
        End Try

        Dim ErrorFields As New ArrayList
        ' Each field is queried on its own so that every column the provider cannot read is found,
        ' not only the first; each failure adds its bracketed name and sets CheckVal = 1.
        For i As Integer = 0 To (gCFAllFields.Count - 1)
            Try
                Dim ColumnExistQuery As String
                ColumnExistQuery = "Select [" & gCFAllFields(i).ToString() & "] from [" & tabname & "]"
                Dim ColumnExistCommand As New OleDbCommand(ColumnExistQuery, cnn)
                ColumnExistCommand.CommandType = CommandType.Text
                Dim dataReader As OleDbDataReader
                dataReader = ColumnExistCommand.ExecuteReader()
                dataReader.Close()
            Catch ex1 As Exception
                ErrorFields.Add("[" & gCFAllFields(i).ToString() & "]")
                CheckVal = 1
            End Try
        Next
        cnn.Close()

        If Not ErrorFields.Count < 1 Then


            Dim ErrorField_Obj As New Frm_ErrorFields
            For k As Integer = 0 To ErrorFields.Count - 1
                ' Row k of the grid gets the k-th failing name.
                ErrorField_Obj.DGV_Errorfld.Rows(k).Cells(0).Value = ErrorFields.Item(k).ToString
            Next

            ErrorField_Obj.ShowDialog()
        End If
Outside:
        ' No fields sets CheckVal = 1 without a message. A lone field named F1, the name the
        ' provider gives a column with no header as on an empty sheet, also sets it and warns.
        If gCFAllFields.Count = 0 Then
            CheckVal = 1
        ElseIf gCFAllFields.Count = 1 And LCase(gCFAllFields(0).ToString) = "f1" Then
            CheckVal = 1
            MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' Clears the seven temp_ template fields to Nothing and returns String.Empty, typed as Object
    ''' because no As clause is given.
    ''' </summary>
    Public Shared Function Empty_Template_Variables()
        temp_GFunName = Nothing
        temp_prim_Fld = Nothing
        temp_sec_Fld = Nothing
        temp_Groupby_Fld = Nothing
        temp_Sel_Fld = Nothing
        temp_Cond_Fld = Nothing
        temp_CompressedFilename = Nothing
        Return String.Empty
    End Function

End Class
