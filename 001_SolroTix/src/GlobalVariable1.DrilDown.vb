Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports ADODB
Imports WINCERGRD

Partial Public Class GlobalVariable1

    Public Shared Function DrilDown() As String
        Dim qrySQL As String = Nothing
        AddGroupByClauseForDrillDown()
        gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

        If GFName = "Classify" Then
            CelValue = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 1).value
            If CelValue = Nothing Then
                qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " is Null" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Else
                qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & "='" & SqlText(CelValue) & "'" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
            End If
            Dim RSDrilDown As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)

            If RSDrilDown.BOF And RSDrilDown.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))

                Dim gFldTyp As String
                Try
                    gFldTyp = "DC"
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DClassify_" & gReFirstFld & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DClassify_" & CountValue(DC)
                End Try

                NewSheet(RSDrilDown)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If
        ElseIf GFName = "SNumeric" Then
            CelValue = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 1).value

            If LCase(CelValue) = LCase("Lower Bound") Then

                If gReGroupBy = Nothing Then
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " < " & SqlNumber(gmin) & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " < " & SqlNumber(gmin) & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & gDGVcurrentValueGroupBy & ""
                End If

            ElseIf CelValue = "Upper Bound" Then

                Dim UpBound As Integer = gUpperBound.Count - 1

                If gReGroupBy = Nothing Then
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " > " & SqlNumber(gmax) & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " > " & SqlNumber(gmax) & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & gDGVcurrentValueGroupBy & ""
                End If

            Else

                CelValue = CelValue.Replace("=", Nothing)
                Dim char2 = CelValue.Split(">")
                CelValue = char2(1)

                char2 = CelValue.Split("t")
                Dim num1 = char2(0)
                CelValue = char2(1)

                Dim char1 = CelValue.Split("<")
                Dim num2 = char1(1)

                If gReGroupBy = Nothing Then
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " >= " & SqlNumber(num1) & " and " & gReFirstFld & " <=" & SqlNumber(num2) & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " >= " & SqlNumber(num1) & " and " & gReFirstFld & " <=" & SqlNumber(num2) & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & gDGVcurrentValueGroupBy & ""
                End If

            End If
            Dim RSDrilDown As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)

            If RSDrilDown.BOF And RSDrilDown.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))

                Dim gFldTyp As String

                gFldTyp = "SN"
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSNumeric_" & gReFirstFld & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSNumeric_" & CountValue(gFldTyp)
                End Try

                NewSheet(RSDrilDown)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If
        ElseIf GFName = "SKeyfield" Then
            CelValue = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 1).value
            If LCase(CelValue) = LCase("Lower Bound") Then

                If gReGroupBy = Nothing Then
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " < '" & gmin & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " < '" & gmin & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & gDGVcurrentValueGroupBy & ""
                End If

            ElseIf CelValue = "Upper Bound" Then

                Dim UpBound As Integer = gUpperBound.Count - 1

                If gReGroupBy = Nothing Then
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " > '" & gmax & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " > '" & gmax & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & gDGVcurrentValueGroupBy & ""
                End If

            Else

                CelValue = CelValue.Replace("=", Nothing)
                Dim char2 = CelValue.Split(">")
                CelValue = char2(1)

                char2 = CelValue.Split("t")
                Dim num1 = char2(0)
                CelValue = char2(1)

                Dim char1 = CelValue.Split("<")
                Dim num2 = char1(1)

                If gReGroupBy = Nothing Then
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " >= " & SqlNumber(num1) & " and " & gReFirstFld & " <=" & SqlNumber(num2) & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " >= " & SqlNumber(num1) & " and " & gReFirstFld & " <=" & SqlNumber(num2) & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & gDGVcurrentValueGroupBy & ""
                End If
            End If
            Dim RSDrilDown As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)
            If RSDrilDown.BOF And RSDrilDown.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
                Dim gFldTyp As String

                gFldTyp = "SN"
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSKeyfield_" & gReFirstFld & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSKeyfield_" & CountValue(gFldTyp)
                End Try

                NewSheet(RSDrilDown)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If
        ElseIf GFName = "SCharacter" Then
            CelValue = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 1).value
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
            If CelValue = "Lower Bound" Then
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                If gReGroupBy = Nothing Then
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " Is Null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " IS Null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                End If
            Else
                Dim c As String = CelValue.Substring(CelValue.Length - 1)
                Dim FC = SqlText(LCase(c))
                Dim FCU = SqlText(UCase(c))
                If gReGroupBy = Nothing Then
                    qrySQL = "Select * from [" & DrilFileName & "] where (left(" & gReFirstFld & ",1)='" & FC & "' or left(" & gReFirstFld & ",1)='" & FCU & "') " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] where (left(" & gReFirstFld & ",1)='" & FC & "' or left(" & gReFirstFld & ",1)='" & FCU & "') " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                End If
            End If
            Dim RSDrilDown As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)
            If RSDrilDown.BOF And RSDrilDown.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
                Dim gFldTyp As String

                gFldTyp = "SC"
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSCharacter_" & gReFirstFld & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSCharacter_" & CountValue(gFldTyp)
                End Try
                NewSheet(RSDrilDown)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If
        ElseIf GFName = "SDate" Then
            CelValue = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 1).value
            Select Case CelValue
                Case "Lower Bound"
                    If gReGroupBy = Nothing Then
                        qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " < CDate('" & gmin & "') " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                    Else
                        qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " < CDate('" & gmin & "')" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & gDGVcurrentValueGroupBy
                    End If
                Case "Upper Bound"
                    Dim UpBound As Integer = gUpperBound.Count - 1
                    If gReGroupBy = Nothing Then
                        qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " > CDate('" & gmax & "') " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                    Else
                        qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " > CDate('" & gmax & "') " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & gDGVcurrentValueGroupBy & ""
                    End If
                Case "Blanks"
                    Dim Blank As Integer = gUpperBound.Count - 1
                    If gReGroupBy = Nothing Then
                        qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " is null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1)
                    Else
                        qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " is null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & gDGVcurrentValueGroupBy & ""
                    End If
                Case Else
                    CelValue = CelValue.Replace("=", Nothing)
                    Dim char2 = CelValue.Split(">")
                    CelValue = char2(1)
                    char2 = CelValue.Split("-")
                    Dim num1 = char2(0)
                    CelValue = char2(1)
                    Dim char1 = CelValue.Split("<")
                    Dim num2 = char1(1)
                    If gReGroupBy = Nothing Then
                        qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " >= CDate('" & SqlText(num1) & "') and " & gReFirstFld & " <= CDate('" & SqlText(num2) & "') " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                    Else
                        qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " >= CDate('" & SqlText(num1) & "') and " & gReFirstFld & " <= CDate('" & SqlText(num2) & "')" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & gDGVcurrentValueGroupBy & ""
                    End If
            End Select
            Dim RSDrilDown As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)
            If RSDrilDown.BOF And RSDrilDown.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
                Dim gFldTyp As String

                gFldTyp = "SD"
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSDate_" & gReFirstFld & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSDate_" & CountValue(gFldTyp)
                End Try


                NewSheet(RSDrilDown)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If
        ElseIf GFName = "Ageing" Then
            CelValue = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 1).value
            If CelValue.Contains(("Lower Bound ")) Then
                CelValue = CelValue
            ElseIf CelValue.Contains(("Upper Bound ")) Then
                CelValue = CelValue
            ElseIf CelValue.Contains(">") Then
                Dim char2 As String()
                char2 = CelValue.Split(">")
                CelValue = char2(1)
            ElseIf CelValue.Contains("<") Then
                Dim char1 As String()
                char1 = CelValue.Split("<")
                CelValue = char1(0)
            End If

            AddGroupByClauseForDrillDown()
            If CelValue.Contains("Lower Bound ") Then
                Dim DCont
                DCont = CelValue.Split("<")
                CelValue = DCont(1)
                If gReGroupBy = Nothing Then
                    qrySQL = "Select * from [" & DrilFileName & "] where DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & CelValue & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] where DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & CelValue & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                End If
            ElseIf CelValue.Contains("Upper Bound") Then
                Dim DCont
                DCont = CelValue.Split(New String() {">="}, StringSplitOptions.None)
                CelValue = DCont(1)
                Dim UpBound As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    qrySQL = "Select * from [" & DrilFileName & "] where DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) > " & CelValue & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] where (DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) > " & CelValue & ") " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                End If
            Else
                If CelValue = "Blanks" Then

                    Dim Blank As Integer = gUpperBound.Count - 1
                    If gReGroupBy = Nothing Then
                        qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " is null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1)
                    Else
                        qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " is null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                    End If
                Else

                    CelValue = CelValue.Replace("=", Nothing)
                    Dim char2 = CelValue.Split("<")
                    CelValue = char2(0).Replace("and", "")
                    Dim num1 = char2(0).Replace("and", "")
                    Dim num2 = char2(1)

                    If gReGroupBy = Nothing Then
                        qrySQL = "Select * from [" & DrilFileName & "] where DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & SqlNumber(num1) & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & SqlNumber(num2) & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                    Else
                        qrySQL = "Select * from [" & DrilFileName & "] where DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & SqlNumber(num1) & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & SqlNumber(num2) & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                    End If
                End If
            End If
            Dim RSDrilDown As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)
            If RSDrilDown.BOF And RSDrilDown.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
                Dim gFldTyp As String

                gFldTyp = "DAgeing"
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DAgeing_" & gReFirstFld & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DAgeing_" & CountValue(gFldTyp)
                End Try

                NewSheet(RSDrilDown)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If
        ElseIf GFName = "MIS" Then
            Select Case gReIncrVal
                Case "Month"
                    Dim celValue2
                    CelValue = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 1).value
                    celValue2 = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 2).value
                    If gReGroupBy = Nothing Then
                        qrySQL = "Select * from [" & DrilFileName & "] where format(dateadd('m', 0," & gReFirstFld & "),'mmm')='" & SqlText(CelValue) & "' and datepart('yyyy',dateadd('m', 0," & gReFirstFld & "))='" & SqlText(celValue2) & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                    Else
                        qrySQL = "Select * from [" & DrilFileName & "] where format(dateadd('m', 0," & gReFirstFld & "),'mmm')='" & SqlText(CelValue) & "' and datepart('yyyy',dateadd('m', 0," & gReFirstFld & "))='" & SqlText(celValue2) & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                    End If

                Case "Day"

                    CelValue = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 1).value
                    If gReGroupBy = Nothing Then
                        qrySQL = "Select * from [" & DrilFileName & "] where format(dateadd('y', 0," & gReFirstFld & "),'mm/dd/yyyy') = format('" & SqlText(CelValue) & "','mm/dd/yyyy') " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                    Else
                        qrySQL = "Select * from [" & DrilFileName & "] where dateadd('d', 0," & gReFirstFld & ") = CDATE('" & SqlText(CelValue) & "') " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                    End If
                Case "Year"
                    CelValue = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 1).value
                    If gReGroupBy = Nothing Then
                        qrySQL = "Select * from [" & DrilFileName & "] where datepart('yyyy',dateadd('yyyy',0," & gReFirstFld & " )) = '" & SqlText(CelValue) & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                    Else
                        qrySQL = "Select * from [" & DrilFileName & "] where datepart('yyyy',dateadd('yyyy',0," & gReFirstFld & " )) = '" & SqlText(CelValue) & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                    End If
                Case "Quarter"
                    Dim celValue2
                    CelValue = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 1).value
                    celValue2 = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 2).value
                    If gReGroupBy = Nothing Then
                        qrySQL = "Select * from [" & DrilFileName & "] where ('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='" & SqlText(CelValue) & "' " & " and datepart('yyyy',dateadd('q',0," & gReFirstFld & ")) = '" & SqlText(celValue2) & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & ""
                    Else
                        qrySQL = "Select * from [" & DrilFileName & "] where ('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='" & SqlText(CelValue) & "' " & " and datepart('yyyy',dateadd('q',0," & gReFirstFld & ")) = '" & SqlText(celValue2) & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                    End If
            End Select

            Dim RSDrilDown As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)
            If RSDrilDown.BOF And RSDrilDown.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
                Dim gFldTyp As String

                gFldTyp = "DMIS"
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DMISec_" & gReFirstFld & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DMISec_" & CountValue(gFldTyp)
                End Try

                NewSheet(RSDrilDown)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If
        ElseIf GFName = "QuickSummarise" Then

            CelValue = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 1).value
            If CelValue = Nothing Then
                qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " is Null" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Else
                qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & "=" & SqlNumber(CelValue) & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
            End If

            Dim RSDrilDown As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)

            If RSDrilDown.BOF And RSDrilDown.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else


                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
                Dim gFldTyp As String

                Try
                    gFldTyp = "SumQC"
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSumQuick_" & gReFirstFld & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSumQuick_" & CountValue(SUMQC)
                End Try

                NewSheet(RSDrilDown)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If

        ElseIf GFName = "KeySummarise" Then
            CelValue = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, 1).value
            Dim FieldTy As String = Nothing
            Dim tmpcell As String = Nothing

            FieldTy = CompPriFlds(gReFirstFld.ToString())

            If FieldTy = "text" Then

                tmpcell = "'" & SqlText(CelValue) & "'"
            ElseIf FieldTy = "Date" Then

                tmpcell = "CDate('" & SqlText(CelValue) & "')"
            Else

                tmpcell = SqlNumber(CelValue)
            End If
            If CelValue = Nothing Then
                qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " is Null" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Else
                qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & "=" & tmpcell & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & "" + ""

            End If

            Dim RSDrilDown As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)

            If RSDrilDown.BOF And RSDrilDown.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else


                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
                Dim gFldTyp As String

                Try
                    gFldTyp = "SumKC"
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSumKey_" & gReFirstFld & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSumKey_" & CountValue(SumKC)
                End Try

                NewSheet(RSDrilDown)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If
        ElseIf GFName = "TopLastRecord" Then

            Dim GridColumn
            GridColumn = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
            Dim FirstFld As String = gReFirstFld.TrimEnd(" ")

            For i = 1 To GridColumn
                If Globals.ThisAddIn.Application.Cells(1, i).value = FirstFld Then
                    CelValue = Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.Row, i).value

                    Exit For
                End If
            Next


            Dim tempTopLN As String = Nothing
            Dim tmpcell As String = Nothing

            tempTopLN = CompPriFlds(gReFirstFld.ToString())

            If tempTopLN = "text" Then

                tmpcell = "'" & SqlText(CelValue) & "'"
            ElseIf tempTopLN = "Date" Then

                tmpcell = "CDate('" & SqlText(CelValue) & "')"
            Else

                tmpcell = SqlNumber(CelValue)
            End If
            If CelValue = Nothing Then
                qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & " is Null" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Else
                qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & "=" & tmpcell & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & "" + ""

            End If

            Dim RSDrilDownLastX As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)

            If RSDrilDownLastX.BOF And RSDrilDownLastX.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else


                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
                Dim gFldTyp As String

                Try
                    gFldTyp = "DTopLastX"
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DTopLastX_" & gReFirstFld & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DTopLastX_" & CountValue(SumKC)
                End Try

                NewSheet(RSDrilDownLastX)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If
        ElseIf GFName = "SummariseDuplicates" Then
            Dim CelValue1 As String = Nothing
            Dim CelValue2 As String = Nothing
            Dim GridColumn

            GridColumn = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
            Dim RowNumber As Integer = Globals.ThisAddIn.Application.ActiveCell.Row

            For i = 1 To GridColumn
                If gReFirstFld.ToString() = Globals.ThisAddIn.Application.Cells(1, i).value Then
                    CelValue1 = Globals.ThisAddIn.Application.Cells(RowNumber, i).value
                End If
                If gReSecFld.ToString() = Globals.ThisAddIn.Application.Cells(1, i).value Then
                    CelValue2 = Globals.ThisAddIn.Application.Cells(RowNumber, i).value
                End If
            Next

            Dim FieldTy As String = Nothing
            Dim tmpcell As String = Nothing
            Dim tmpcell1 As String = Nothing
            FieldTy = CompPriFlds(gReFirstFld.ToString())

            If FieldTy = "text" Then

                tmpcell = "'" & SqlText(CelValue1) & "'"
            ElseIf FieldTy = "Date" Then

                tmpcell = "CDate('" & SqlText(CelValue1) & "')"
            Else

                tmpcell = SqlNumber(CelValue1)
            End If
            FieldTy = CompPriFlds(gReSecFld.ToString())

            If FieldTy = "text" Then

                tmpcell1 = "'" & SqlText(CelValue2) & "'"
            ElseIf FieldTy = "Date" Then

                tmpcell1 = "CDate('" & SqlText(CelValue2) & "')"
            Else

                tmpcell1 = SqlNumber(CelValue2)
            End If

            If gReGroupBy = Nothing Then
                qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & "=" & tmpcell & " and " & gReSecFld & "=" & tmpcell1 + " " + Replace(LCase(gReActualcond), "where", " and ", 1, 1)
            Else
                If gReActualcond = Nothing Then
                    qrySQL = "Select * from [" & DrilFileName & "] " & " where " & gReFirstFld & "=" & tmpcell & " and " & gReSecFld & "=" & tmpcell1 + " " + gDGVcurrentValueGroupBy & ""
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & "=" & tmpcell & " and " & gReSecFld & "=" & tmpcell1 + " " + Replace(LCase(gReActualcond), "where", " and ", 1, 1) & "  " + gDGVcurrentValueGroupBy & ""
                End If
            End If
            Dim RSDrilDown As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)

            If RSDrilDown.BOF And RSDrilDown.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
                Dim gFldTyp As String
                gFldTyp = "DSummarizeDuplicates"
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSummarizeDuplicates" & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSummarizeDuplicates" & CountValue(gFldTyp)
                End Try
                NewSheet(RSDrilDown)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If

        ElseIf GFName = "SummarizeDuplicatesSingle" Then
            Dim CelValue1 As String = Nothing

            Dim GridColumn
            GridColumn = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
            Dim RowNumber As Integer = Globals.ThisAddIn.Application.ActiveCell.Row

            For i = 1 To GridColumn
                If gReFirstFld.ToString() = Globals.ThisAddIn.Application.Cells(1, i).value Then
                    CelValue1 = Globals.ThisAddIn.Application.Cells(RowNumber, i).value
                    Exit For
                End If

            Next

            Dim FieldTy As String = Nothing
            Dim tmpcell As String = Nothing
            FieldTy = CompPriFlds(gReFirstFld.ToString())

            If FieldTy = "text" Then

                tmpcell = "'" & SqlText(CelValue1) & "'"
            ElseIf FieldTy = "Date" Then

                tmpcell = "CDate('" & SqlText(CelValue1) & "')"
            Else

                tmpcell = SqlNumber(CelValue1)
            End If

            If gReGroupBy = Nothing Then
                qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & "=" & tmpcell + " " + Replace(LCase(gReActualcond), "where", " and ", 1, 1)
            Else
                If gReActualcond = Nothing Then
                    qrySQL = "Select * from [" & DrilFileName & "] " & " where " & gReFirstFld & "=" & tmpcell & " " + gDGVcurrentValueGroupBy & ""
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] where " & gReFirstFld & "=" & tmpcell & " " + Replace(LCase(gReActualcond), "where", " and ", 1, 1) & "  " + gDGVcurrentValueGroupBy & ""
                End If
            End If
            Dim RSDrilDown As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)
            If RSDrilDown.BOF And RSDrilDown.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
                Dim gFldTyp As String
                gFldTyp = "DSummarizeDuplicatesSingle"
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSummarizeDuplicatesSingle" & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DSummarizeDuplicatesSingle" & CountValue(gFldTyp)
                End Try
                NewSheet(RSDrilDown)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If

        ElseIf GFName = "Count" Then
            If gReGroupBy = Nothing Then
                qrySQL = "Select * from [" & DrilFileName & "] " & gReActualcond & ""
            Else
                If gReActualcond = Nothing Then

                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart(" ")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("a")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("n")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("d")

                    qrySQL = "Select * from [" & DrilFileName & "] " & " where " & gDGVcurrentValueGroupBy
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] " & gReActualcond & "  " + gDGVcurrentValueGroupBy
                End If
            End If

            Dim RSDrilDown As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)
            If RSDrilDown.BOF And RSDrilDown.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
                Dim gFldTyp As String

                gFldTyp = "DCount"
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DCount_" & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DCount1_" & CountValue(gFldTyp)
                End Try

                NewSheet(RSDrilDown)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If
        ElseIf GFName = "Total" Then
            If gReGroupBy = Nothing Then
                qrySQL = "Select * from [" & DrilFileName & "] " & gReActualcond & " "
            Else
                If gReActualcond = Nothing Then

                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart(" ")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("a")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("n")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("d")


                    qrySQL = "Select * from [" & DrilFileName & "] " & " where " & gDGVcurrentValueGroupBy
                Else
                    qrySQL = "Select * from [" & DrilFileName & "] " & gReActualcond & "  " + gDGVcurrentValueGroupBy
                End If
            End If

            Dim RSDrilDown As Recordset = GetContentFromDB123Jet(Outputfilepath, qrySQL)
            If RSDrilDown.BOF And RSDrilDown.EOF Then
                MessageBox.Show("No Records Found ", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                Dim objnewshet
                objnewshet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
                Dim gFldTyp As String

                gFldTyp = "DTotal"
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DTotal_" & CountValue(gFldTyp)
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "DTotal1_" & CountValue(gFldTyp)
                End Try

                NewSheet(RSDrilDown)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            End If
        ElseIf GFName = "StraRandomNumeric" Then
            Dim ExtNumber As Integer = 0
            Dim grid As DataTable = New DataTable()
            Dim num1 As String
            Dim num2 As String
            Dim Con As OleDbConnection


            If gREeCAATDemo = True Then
                Con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                Con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & Outputfilepath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            Con.Open()
            Try

                For RowNumber = 2 To Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    For ColNumber = 1 To Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                        If Globals.ThisAddIn.Application.Cells(1, ColNumber).value = "Ext" Then
                            ExtNumber = Globals.ThisAddIn.Application.Cells(RowNumber, ColNumber).value
                            Exit For
                        End If
                    Next
                    If ExtNumber = 0 Then

                    Else
                        CelValue = Globals.ThisAddIn.Application.Cells(RowNumber, 1).value
                        If LCase(CelValue) = LCase("Lower Bound") Then

                            If gReGroupBy = Nothing Then
                                qrySQL = "Select Top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " < " & SqlNumber(gmin) & " " + Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            Else
                                qrySQL = "Select Top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " < " & SqlNumber(gmin) & " " + Replace(LCase(gReActualcond), "where", " and ", 1, 1) & gDGVcurrentValueGroupBy + " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            End If
                            Dim Da As New OleDbDataAdapter(qrySQL, Con)
                            Dim DS As New DataSet
                            Da.Fill(DS, "MyTable")
                            If IsNothing(grid) Then
                                grid = DS.Tables(0)
                            Else
                                grid.Merge(DS.Tables(0))
                            End If

                        ElseIf CelValue = "Upper Bound" Then

                            Dim UpBound As Integer = gUpperBound.Count - 1

                            If gReGroupBy = Nothing Then
                                qrySQL = "Select Top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " > " & SqlNumber(gmax) & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            Else
                                qrySQL = "Select Top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " > " & SqlNumber(gmax) & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & gDGVcurrentValueGroupBy + " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            End If
                            Dim Da As New OleDbDataAdapter(qrySQL, Con)
                            Dim DS As New DataSet
                            Da.Fill(DS, "MyTable")
                            If IsNothing(grid) Then
                                grid = DS.Tables(0)
                            Else
                                grid.Merge(DS.Tables(0))
                            End If

                        Else

                            CelValue = CelValue.Replace("=", Nothing)
                            Dim char2 As String() = CelValue.Split(">")
                            CelValue = char2(1)

                            char2 = CelValue.Split("t")
                            num1 = char2(0)
                            CelValue = char2(1)

                            Dim char1 As String() = CelValue.Split("<")
                            num2 = char1(1)

                            If gReGroupBy = Nothing Then
                                qrySQL = "Select Top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " >= " + SqlNumber(num1) + " and " & gReFirstFld & " <=" + SqlNumber(num2) + " " + Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            Else
                                qrySQL = "Select Top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " >= " + SqlNumber(num1) + " and " & gReFirstFld & " <=" + SqlNumber(num2) + " " + Replace(LCase(gReActualcond), "where", " and ", 1, 1) & gDGVcurrentValueGroupBy + " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            End If
                            Dim Da As New OleDbDataAdapter(qrySQL, Con)
                            Dim DS As New DataSet
                            Da.Fill(DS, "MyTable")
                            If IsNothing(grid) Then
                                grid = DS.Tables(0)
                            Else
                                grid.Merge(DS.Tables(0))
                            End If
                        End If
                    End If

                Next
            Finally
                Con.Close()
            End Try

            Dim newSheet
            newSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
            Dim gFldTyp As String

            gFldTyp = "StraRandomNumeric"
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = "ExtractRandomNumeric_" & gReFirstFld & CountValue(gFldTyp)
            Catch ex As Exception
                Globals.ThisAddIn.Application.ActiveSheet.Name = "ExtractRandomNumeric_" & CountValue(gFldTyp)
            End Try

            Dim i As Integer = 1
            For col As Integer = 0 To grid.Columns.Count - 1
                Globals.ThisAddIn.Application.Cells(1, i).value = grid.Columns(col).ColumnName
                Globals.ThisAddIn.Application.Cells(1, i).EntireRow.Font.Bold = True
                i = i + 1
            Next col

            Dim Rowpos As Integer = 2
            Dim ColPos As Integer = 1
            For col As Integer = 0 To grid.Columns.Count - 1
                Rowpos = 2
                For row As Integer = 0 To grid.Rows.Count - 1
                    Globals.ThisAddIn.Application.Cells(Rowpos, ColPos).Value = grid.Rows(row).ItemArray(col)
                    Rowpos = Rowpos + 1
                Next row
                ColPos = ColPos + 1
            Next

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


        ElseIf GFName = "SRSDate" Then
            Dim ExtNumber As Integer = 0
            Dim grid As DataTable = New DataTable()
            Dim num1 As String
            Dim num2 As String
            Dim Con As OleDbConnection

            If gREeCAATDemo = True Then
                Con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                Con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & Outputfilepath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If

            Con.Open()
            Try

                For RowNumber = 2 To Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    For ColNumber = 1 To Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                        If Globals.ThisAddIn.Application.Cells(1, ColNumber).value = "Ext" Then
                            ExtNumber = Globals.ThisAddIn.Application.Cells(RowNumber, ColNumber).value
                            Exit For
                        End If
                    Next
                    If ExtNumber = 0 Then

                    Else
                        CelValue = Globals.ThisAddIn.Application.Cells(RowNumber, 1).value
                        If CelValue = "Lower Bound" Then

                            If gReGroupBy = Nothing Then
                                qrySQL = "Select top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " < CDate('" & gmin & "') " + Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            Else
                                qrySQL = "Select top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " < CDate('" & gmin & "')" + Replace(LCase(gReActualcond), "where", " and ", 1, 1) + gDGVcurrentValueGroupBy + " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            End If
                            Dim Da As New OleDbDataAdapter(qrySQL, Con)
                            Dim DS As New DataSet
                            Da.Fill(DS, "MyTable")
                            If IsNothing(grid) Then
                                grid = DS.Tables(0)
                            Else
                                grid.Merge(DS.Tables(0))
                            End If
                        ElseIf CelValue = "Upper Bound" Then

                            Dim UpBound As Integer = gUpperBound.Count - 1
                            If gReGroupBy = Nothing Then
                                qrySQL = "Select top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " > CDate('" & gmax & "') " + Replace(LCase(gReActualcond), "where", " and ", 1, 1) + " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            Else
                                qrySQL = "Select top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " > CDate('" & gmax & "') " + Replace(LCase(gReActualcond), "where", " and ", 1, 1) + gDGVcurrentValueGroupBy + " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            End If
                            Dim Da As New OleDbDataAdapter(qrySQL, Con)
                            Dim DS As New DataSet
                            Da.Fill(DS, "MyTable")
                            If IsNothing(grid) Then
                                grid = DS.Tables(0)
                            Else
                                grid.Merge(DS.Tables(0))
                            End If
                        ElseIf CelValue = "Blanks" Then

                            Dim Blank As Integer = gUpperBound.Count - 1
                            If gReGroupBy = Nothing Then
                                qrySQL = "Select top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " is null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) + " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            Else
                                qrySQL = "Select top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " is null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) + gDGVcurrentValueGroupBy + " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            End If
                            Dim Da As New OleDbDataAdapter(qrySQL, Con)
                            Dim DS As New DataSet
                            Da.Fill(DS, "MyTable")
                            If IsNothing(grid) Then
                                grid = DS.Tables(0)
                            Else
                                grid.Merge(DS.Tables(0))
                            End If
                        Else
                            CelValue = CelValue.Replace("=", Nothing)
                            Dim char2 As String() = CelValue.Split(">")
                            CelValue = char2(1)
                            char2 = CelValue.Split("-")
                            num1 = char2(0)
                            CelValue = char2(1)
                            Dim char1 As String() = CelValue.Split("<")
                            num2 = char1(1)

                            If gReGroupBy = Nothing Then
                                qrySQL = "Select top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " >= CDate('" + SqlText(num1) + "') and " & gReFirstFld & " <= CDate('" + SqlText(num2) + "') " + Replace(LCase(gReActualcond), "where", " and ", 1, 1) + " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            Else
                                qrySQL = "Select top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " >= CDate('" + SqlText(num1) + "') and " & gReFirstFld & " <= CDate('" + SqlText(num2) + "')" + Replace(LCase(gReActualcond), "where", " and ", 1, 1) + gDGVcurrentValueGroupBy + " " + "ORDER BY Rnd(-(iif(1000* " & gReFirstFld & " is null,1," & gReFirstFld & "))*Time()) "
                            End If
                            Dim Da As New OleDbDataAdapter(qrySQL, Con)
                            Dim DS As New DataSet
                            Da.Fill(DS, "MyTable")
                            If IsNothing(grid) Then
                                grid = DS.Tables(0)
                            Else
                                grid.Merge(DS.Tables(0))
                            End If
                        End If
                    End If
                Next
            Finally
                Con.Close()
            End Try

            Dim newSheet
            newSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
            Dim gFldTyp As String

            gFldTyp = "SRSDate"
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = "ExtractRandomDate_" & gReFirstFld & CountValue(gFldTyp)
            Catch ex As Exception
                Globals.ThisAddIn.Application.ActiveSheet.Name = "ExtractRandomDate_" & CountValue(gFldTyp)
            End Try

            Dim i As Integer = 1
            For col As Integer = 0 To grid.Columns.Count - 1
                Globals.ThisAddIn.Application.Cells(1, i).value = grid.Columns(col).ColumnName
                Globals.ThisAddIn.Application.Cells(1, i).EntireRow.Font.Bold = True
                i = i + 1
            Next col

            Dim Rowpos As Integer = 2
            Dim ColPos As Integer = 1
            For col As Integer = 0 To grid.Columns.Count - 1
                Rowpos = 2
                For row As Integer = 0 To grid.Rows.Count - 1
                    Globals.ThisAddIn.Application.Cells(Rowpos, ColPos).Value = grid.Rows(row).ItemArray(col)
                    Rowpos = Rowpos + 1
                Next row
                ColPos = ColPos + 1
            Next

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


        ElseIf GFName = "SRSCharacter" Then

            Dim ExtNumber As Integer = 0
            Dim grid As DataTable = New DataTable()
            Dim Con As OleDbConnection

            If gREeCAATDemo = True Then
                Con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                Con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & Outputfilepath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If


            Con.Open()
            Try

                For RowNumber = 2 To Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    For ColNumber = 1 To Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                        If Globals.ThisAddIn.Application.Cells(1, ColNumber).value = "Ext" Then
                            ExtNumber = Globals.ThisAddIn.Application.Cells(RowNumber, ColNumber).value
                            Exit For
                        End If
                    Next
                    If ExtNumber = 0 Then

                    Else
                        CelValue = Globals.ThisAddIn.Application.Cells(RowNumber, 1).value
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.
                        If CelValue = "Lower Bound" Then
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'String'.

                            If gReGroupBy = Nothing Then
                                qrySQL = "Select top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " Is Null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & "ORDER BY Rnd(-(iif(1000* " & gReSecFld & " is null,1," & gReSecFld & "))*Time())"
                            Else
                                qrySQL = "Select top " & ExtNumber & " * from [" & DrilFileName & "] where " & gReFirstFld & " IS Null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " + gDGVcurrentValueGroupBy + " " + "ORDER BY Rnd(-(iif(1000* " & gReSecFld & " is null,1," & gReSecFld & "))*Time()) "
                            End If
                            Dim Da As New OleDbDataAdapter(qrySQL, Con)

                            Dim DS As New DataSet
                            Da.Fill(DS, "MyTable")
                            If IsNothing(grid) Then
                                grid = DS.Tables(0)
                            Else
                                grid.Merge(DS.Tables(0))
                            End If
                        Else
                            Dim c0 As String = CelValue.Substring(CelValue.Length - 1)
                            Dim FC0 = SqlText(LCase(c0))
                            Dim FCU0 = SqlText(UCase(c0))
                            If gReGroupBy = Nothing Then
                                qrySQL = "Select top " & ExtNumber & " * from [" & DrilFileName & "] where (left(" & gReFirstFld & ",1)='" & FC0 & "' or left(" & gReFirstFld & ",1)='" & FCU0 & "') " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " " & "ORDER BY Rnd(-(iif(1000* " & gReSecFld & " is null,1," & gReSecFld & "))*Time()) "
                            Else
                                qrySQL = "Select top " & ExtNumber & " * from [" & DrilFileName & "] where (left(" & gReFirstFld & ",1)='" & FC0 & "' or left(" & gReFirstFld & ",1)='" & FCU0 & "') " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) + " " + gDGVcurrentValueGroupBy + " " + "ORDER BY Rnd(-(iif(1000* " & gReSecFld & " is null,1," & gReSecFld & "))*Time()) "
                            End If

                            Dim Da As New OleDbDataAdapter(qrySQL, Con)
                            Dim DS As New DataSet
                            Da.Fill(DS, "MyTable")
                            If IsNothing(grid) Then
                                grid = DS.Tables(0)
                            Else
                                grid.Merge(DS.Tables(0))
                            End If

                        End If
                    End If

                Next
            Finally
                Con.Close()
            End Try

            Dim newSheet
            newSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Item(AVSheet))
            Dim gFldTyp As String

            gFldTyp = "SRSCharacter"
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = "ExtractRandomChar_" & gReFirstFld & CountValue(gFldTyp)
            Catch ex As Exception
                Globals.ThisAddIn.Application.ActiveSheet.Name = "ExtractRandomChar_" & CountValue(gFldTyp)
            End Try

            Dim i As Integer = 1
            For col As Integer = 0 To grid.Columns.Count - 1
                Globals.ThisAddIn.Application.Cells(1, i).value = grid.Columns(col).ColumnName
                Globals.ThisAddIn.Application.Cells(1, i).EntireRow.Font.Bold = True
                i = i + 1
            Next col

            Dim Rowpos As Integer = 2
            Dim ColPos As Integer = 1
            For col As Integer = 0 To grid.Columns.Count - 1
                Rowpos = 2
                For row As Integer = 0 To grid.Rows.Count - 1
                    Globals.ThisAddIn.Application.Cells(Rowpos, ColPos).Value = grid.Rows(row).ItemArray(col)
                    Rowpos = Rowpos + 1
                Next row
                ColPos = ColPos + 1
            Next

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 43
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        End If

        Return CStr(0)
    End Function

    Private Shared Function SqlText(ByVal value As Object) As String
        Return Replace(CStr(value), "'", "''")
    End Function

    Private Shared Function SqlNumber(ByVal value As Object) As String
        If IsNumeric(value) Then
            Return CStr(value)
        End If
        Return "'" & SqlText(value) & "'"
    End Function

End Class
