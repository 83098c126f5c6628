Option Compare Text
Imports System.Data.OleDb
Imports Newtonsoft.Json

''' <summary>
''' Shared state for the add-in. The ArrayList fields must be created before LoadGlobalVariables123
''' runs, because it calls Clear on each of them.
''' </summary>
Public Class GlobalVariable1

    Public Shared WBName As String
    Public Shared objExcel
    Public Shared objWorkBook
    Public Shared tabname As String
    Public Shared AVSheet As String
    Public Shared AVSIndex As Integer
    Public Shared CheckVal As Integer
    Public Shared s As String


    ''' <summary>
    ''' Fills the field lists from the active sheet and sets CheckVal to 1 if any field fails a test
    ''' query. The return value is always 0, turned into the string "0".
    ''' </summary>
    Public Shared Function LoadGlobalVariables123() As String
        gCFNum.Clear()
        gCFDate.Clear()
        gCFMoney.Clear()
        gCFStr.Clear()
        gCFAllFields.Clear()
        AvailableSheets.Clear()
        CheckVal = 0

        Dim ObjCon1 As New System.Data.OleDb.OleDbConnection
        Dim dtInst1 As New DataTable, dtRec1 As New DataTable
        objExcel = Globals.ThisAddIn.Application
        Dim sheetname As String = ""

        ' The provider reads the saved file at this path, so unsaved edits in the open workbook
        ' are not seen.
        s = objExcel.ActiveWorkbook.FullName
        WBName = objExcel.ActiveWorkbook.Name
        objWorkBook = objExcel.ActiveWorkbook
        AVSheet = objExcel.ActiveSheet.Name
        AVSIndex = objExcel.ActiveSheet.index
        If objExcel.ActiveWorkbook.Path = "" Then
            MessageBox.Show("Save the workbook to proceed", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            CheckVal = 1
            Return 0
        End If
        Dim dtb As New DataTable
        'Create a new Excel connection.

        ObjCon1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s &
                                                        ";Extended Properties=""Excel 12.0;HDR=YES;""")
        'Open connection.
        ObjCon1.Open()
        'Get schema columns and store them in a datatable
        dtInst1 = ObjCon1.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
        Dim i As Integer
        Dim j As Integer
        Dim frm As New DumyComboForm
        Dim pos As Integer
        ' Every table name the provider reports is listed, in schema order, not only the active
        ' sheet.
        For pos = 0 To dtInst1.Rows.Count - 1
            frm.ComboBox1.Items.Add(dtInst1.Rows(pos)("TABLE_NAME").ToString)
            AvailableSheets.Add(dtInst1.Rows(pos)("TABLE_NAME").ToString)
        Next

        ' Sheet names holding a space take the quoted form of the table name, e.g. "My Data"
        ' becomes 'My Data$'. Otherwise "Data" becomes Data$.
        If AVSheet.Contains(" ") = True Then
            tabname = "'" & AVSheet & "$'"
        Else
            tabname = AVSheet & "$"
        End If

        'Get schema columns of the active sheet and store them in a datatable
        dtRec1 = ObjCon1.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
        Dim dr

        'Loop through each column and sort it by its data type.
        For i = 0 To dtRec1.Rows.Count - 1
            If dtInst1.Rows(j)("TABLE_TYPE").ToString = "TABLE" Then
                dr = dtRec1.Rows(i)("DATA_TYPE")
                ' DATA_TYPE holds the provider's numeric type code. A column is filed in the first
                ' list whose codes match, so a code in two tests goes to the earlier one only. An
                ' unmatched code is left out of every list.
                If dr = 3 Or dr = 4 Or dr = 2 Or dr = 14 Or dr = 5 Or dr = 131 Or dr = 16 Or dr = 21 Or dr = 19 Or dr = 18 Or dr = 17 Or dr = 20 Then
                    gCFNum.Add(dtRec1.Rows(i)("COLUMN_NAME").ToString)
                    gCFAllFields.Add(dtRec1.Rows(i)("COLUMN_NAME").ToString)
                ElseIf dr = 130 Or dr = 201 Or dr = 129 Or dr = 202 Then
                    gCFStr.Add(dtRec1.Rows(i)("COLUMN_NAME").ToString)
                    gCFAllFields.Add(dtRec1.Rows(i)("COLUMN_NAME").ToString)
                ElseIf dr = 7 Or dr = 133 Or dr = 135 Or dr = 131 Then
                    gCFDate.Add(dtRec1.Rows(i)("COLUMN_NAME").ToString)
                    gCFAllFields.Add(dtRec1.Rows(i)("COLUMN_NAME").ToString)
                ElseIf dr = 6 Then
                    gCFMoney.Add(dtRec1.Rows(i)("COLUMN_NAME").ToString)
                    gCFAllFields.Add(dtRec1.Rows(i)("COLUMN_NAME").ToString)
                End If
            End If
        Next

        ' The connection is closed here and reopened once for each field below, so each test query
        ' runs on a fresh open.
        ObjCon1.Close()

        Dim intIndex As Integer
        For intIndex = 0 To gCFAllFields.Count - 1
            ObjCon1.Open()
            Dim sql As String
            Dim m_OleDbCmd As OleDbCommand
            Try
                Dim dr1 As OleDbDataReader
                ' Brackets let names with spaces through. A name the provider still cannot parse
                ' makes the command throw, which is caught below.
                sql = "Select [" & gCFAllFields(intIndex).ToString & "] from [" & tabname & "]"
                m_OleDbCmd = New OleDbCommand(sql, ObjCon1)
                m_OleDbCmd.CommandType = CommandType.Text
                dr1 = m_OleDbCmd.ExecuteReader()

            Catch ex As Exception
                ' One message per failing field. The loop goes on, so every bad name is reported
                ' before returning.
                MessageBox.Show(gCFAllFields(intIndex).ToString & " : The given Field Name is not valid, change the name to proceed", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                CheckVal = 1
            End Try
            ObjCon1.Close()
        Next

        Return 0
    End Function

    Public Shared Function REMOVEALPHANUMERIC(ByVal text As String) As String
        REMOVEALPHANUMERIC = ""
        Dim FinalString As String = Nothing
        Dim FinalString1 As String
        Dim GivenLetter As String
        Dim intLoopControl As Integer
        'changes for issue on 03 June 2018
        Try
            ' Drops the midnight time that a date-only value gets when turned to text. The Try
            ' absorbs a Nothing input, which then yields Nothing.
            text = text.Replace("12:00:00 AM", "")

        Catch ex As Exception

        End Try
        'changes for issue end
        'Extract each letter and test it against the allowed letters.
        'If the test is passed, the letter is added to the final string.
        FinalString1 = "abcdefghijklmnopqrstuvwxyz1234567890 "
        ' Text comparison makes the match case-insensitive, and the original case is kept. If no
        ' character passes, the result is Nothing, not "". E.g. "3/5/2020 12:00:00 AM" gives
        ' "352020 ".
        For intLoopControl = 1 To Len(text)
            GivenLetter = Mid$(text, intLoopControl, 1) 'extract one letter
            If InStr(FinalString1, LCase(GivenLetter), CompareMethod.Text) Then
                'add letter to final string
                FinalString = FinalString & GivenLetter
            End If
        Next intLoopControl
        Return FinalString
    End Function

    Public Shared Function REMOVENUMERIC(ByVal text As String) As String
        REMOVENUMERIC = ""
        Dim FinalString As String = Nothing
        Dim FinalString1 As String
        Dim GivenLetter As String
        Dim intLoopControl As Integer

        'Extract each letter and test it against the allowed letters.
        'If the test is passed, the letter is added to the final string.
        FinalString1 = "1234567890 "
        ' Keeps only digits and spaces, e.g. "Rs 1,200" gives " 1200".
        For intLoopControl = 1 To Len(text)
            GivenLetter = Mid$(text, intLoopControl, 1) 'extract one letter
            If InStr(FinalString1, LCase(GivenLetter), CompareMethod.Text) Then
                'add letter to final string
                FinalString = FinalString & GivenLetter
            End If
        Next intLoopControl
        Return FinalString
    End Function

    Public Shared Function RemoveSpecialCharacters(ByVal text As String) As String
        RemoveSpecialCharacters = ""
        Dim FinalString As String = Nothing
        Dim FinalString1 As String
        Dim GivenLetter As String
        Dim intLoopControl As Integer

        'Extract each letter and test it against the allowed letters.
        'If the test is passed, the letter is added to the final string.
        FinalString1 = "abcdefghijklmnopqrstuvwxyz1234567890_ "
        ' Like REMOVEALPHANUMERIC but also keeps underscore, and there is no time stripping.
        For intLoopControl = 1 To Len(text)
            GivenLetter = Mid$(text, intLoopControl, 1) 'extract one letter
            If InStr(FinalString1, LCase(GivenLetter), CompareMethod.Text) Then
                'add letter to final string
                FinalString = FinalString & GivenLetter
            End If
        Next intLoopControl
        Return FinalString
    End Function

    Public Shared Function Remove_CircularRef(ByVal text As String) As String
        Remove_CircularRef = ""
        Dim FinalString As String = Nothing
        Dim FinalString1 As String
        Dim GivenLetter As String
        Dim intLoopControl As Integer

        'Extract each letter and test it against the allowed letters.
        'If the test is passed, the letter is added to the final string.
        FinalString1 = "1234567890: "
        ' Keeps digits, colon and space, e.g. "12:30 PM" gives "12:30 ".
        For intLoopControl = 1 To Len(text)
            GivenLetter = Mid$(text, intLoopControl, 1) 'extract one letter
            If InStr(FinalString1, LCase(GivenLetter), CompareMethod.Text) Then
                'add letter to final string
                FinalString = FinalString & GivenLetter
            End If
        Next intLoopControl
        Return FinalString
    End Function
    Public Shared Function Remove_CompareCol(ByVal text As String) As String

        Dim FinalString As String = Nothing
        Dim FinalString1 As String
        Dim GivenLetter As String
        Dim intLoopControl As Integer

        'Extract each letter and test it against the allowed letters.
        'If the test is passed, the letter is added to the final string.
        FinalString1 = "abcdefghijklmnopqrstuvwxyz,: "
        ' Keeps letters, comma, colon and space and drops digits, e.g. "A1,B2" gives "A,B".
        For intLoopControl = 1 To Len(text)
            GivenLetter = Mid$(text, intLoopControl, 1) 'extract one letter
            If InStr(FinalString1, LCase(GivenLetter), CompareMethod.Text) Then
                'add letter to final string
                FinalString = FinalString & GivenLetter
            End If
        Next intLoopControl
        Return FinalString
    End Function

    Public Shared Function REMOVENUMERIC_Retain(ByVal text As String) As String

        Dim FinalString As String = Nothing
        Dim FinalString1 As String
        Dim GivenLetter As String
        Dim intLoopControl As Integer

        'Extract each letter and test it against the allowed letters.
        'If the test is passed, the letter is added to the final string.
        FinalString1 = "1234567890.- "
        ' Keeps sign and decimal point but drops thousands separators, e.g. "-1,234.50 Rs" gives
        ' "-1234.50 ".
        For intLoopControl = 1 To Len(text)
            GivenLetter = Mid$(text, intLoopControl, 1) 'extract one letter
            If InStr(FinalString1, LCase(GivenLetter), CompareMethod.Text) Then
                'add letter to final string
                FinalString = FinalString & GivenLetter
            End If
        Next intLoopControl
        Return FinalString
    End Function
    Public Shared Function REMOVENUMERICAadhar(ByVal text As String) As String

        Dim FinalString As String = Nothing
        Dim FinalString1 As String
        Dim GivenLetter As String
        Dim intLoopControl As Integer

        'Extract each letter and test it against the allowed letters.
        'If the test is passed, the letter is added to the final string.
        FinalString1 = "1234567890"
        ' Digits only, with no spaces, e.g. "1234 5678" gives "12345678".
        For intLoopControl = 1 To Len(text)
            GivenLetter = Mid$(text, intLoopControl, 1) 'extract one letter
            If InStr(FinalString1, LCase(GivenLetter), CompareMethod.Text) Then
                'add letter to final string
                FinalString = FinalString & GivenLetter
            End If
        Next intLoopControl
        Return FinalString
    End Function
    Public Shared Function REMOVEALPHA(ByVal text As String) As String

        Dim FinalString As String = Nothing
        Dim FinalString1 As String
        Dim GivenLetter As String
        Dim intLoopControl As Integer

        'Extract each letter and test it against the allowed letters.
        'If the test is passed, the letter is added to the final string.
        FinalString1 = "abcdefghijklmnopqrstuvwxyz "
        For intLoopControl = 1 To Len(text)
            GivenLetter = Mid$(text, intLoopControl, 1) 'extract one letter
            If InStr(FinalString1, LCase(GivenLetter), CompareMethod.Text) Then
                'add letter to final string
                FinalString = FinalString & GivenLetter
            End If
        Next intLoopControl
        Return FinalString
    End Function

    Public Shared Function REMOVEALPHAWithOutSpace(ByVal text As String) As String

        Dim FinalString As String = Nothing
        Dim FinalString1 As String
        Dim GivenLetter As String
        Dim intLoopControl As Integer

        'Extract each letter and test it against the allowed letters.
        'If the test is passed, the letter is added to the final string.
        FinalString1 = "abcdefghijklmnopqrstuvwxyz"
        ' Letters only, with no spaces, e.g. "Ab 1c" gives "Abc".
        For intLoopControl = 1 To Len(text)
            GivenLetter = Mid$(text, intLoopControl, 1) 'extract one letter
            If InStr(FinalString1, LCase(GivenLetter), CompareMethod.Text) Then
                'add letter to final string
                FinalString = FinalString & GivenLetter
            End If
        Next intLoopControl
        Return FinalString
    End Function
    Public Shared Function REMOVESpace(ByVal text As String) As String

        Dim FinalString As String = Nothing
        Dim GivenLetter As String
        Dim intLoopControl As Long

        'Extract each letter and test it against a space.
        'If the test is passed, the letter is added to the final string.
        For intLoopControl = 1 To (Len(text))
            GivenLetter = (Mid(text, intLoopControl, 1)) 'extract one letter
            If GivenLetter <> " " Then
                'add letter to final string
                FinalString = FinalString & GivenLetter
            End If
        Next intLoopControl
        Return FinalString
    End Function


    ''' <summary>
    ''' Builds gReGroupBy from the checked items in list order, each bracketed and followed by a
    ''' comma. gReGroupByQry gets the same text without the trailing comma.
    ''' </summary>
    Public Shared Function AddGroupByFieldsPost(ByVal Lst As CheckedListBox)
        gReGroupBy = Nothing
        gReGroupByQry = Nothing
        Dim i As Integer
        For i = 0 To Lst.Items.Count - 1
            If Lst.GetItemChecked(i) = True Then
                gReGroupBy = gReGroupBy + "[" + Lst.Items(i).ToString + "]" + ","
                Dim IndvField As String = Lst.Items(i).ToString
                IndvField = IndvField.TrimStart("[")
                IndvField = IndvField.TrimEnd("]")
                IndvField = IndvField.TrimStart("'")
            End If
        Next
        Try

        Catch ex As Exception

        End Try
        Try
            gReGroupByQry = gReGroupBy
            ' E.g. "[A],[B]," becomes "[A],[B]". With nothing checked, gReGroupBy is Nothing and
            ' the call throws. The catch then leaves gReGroupByQry as Nothing.
            gReGroupByQry = gReGroupByQry.TrimEnd(",")
        Catch ex As Exception
        End Try
        Return 0
    End Function
End Class
