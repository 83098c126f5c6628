Option Compare Text

Imports System.Data
Imports System.Web
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient

Imports Microsoft.Office.Interop.Excel

Imports System.Net.Mime.MediaTypeNames
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports WINCER_GRD
Imports System.IO.Compression
Imports System.Net.Http.Headers

Partial Public Class FrmResultMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The DrilDown() function in the FrmResultMain class returns 0. It performs a drill-down operation on the selected row in a DataGridView control and builds the SQL query string accordingly.
    ''' Here's a step-by-step explanation of the function:
    ''' Get the row index of the currently selected cell in DataGridView1 and assign it to selRowNum.
    ''' Try to build the field list
    '''  a. If gCFAllFields.Count is equal to gCFOrderFields.Count, the ordered fields are used, otherwise all fields.
    ''' Remove any trailing comma from the field list.
    ''' Catch and ignore any exceptions that occur during the try block execution.
    ''' Modify the value of gDGVcurrentValueGroupBy by replacing "where" with " and ", "," with " and " and "." with " , ".
    ''' Check the value of GFName to determine different cases as per the report format
    ''' set CelValue for Classify format.
    '''  Append the corresponding metadata to CelValue to form the drill-down query
    ''' set CelValue for SNumeric format
    '''  a. Append the corresponding metadata based on the value of CelValue to form the drill-down query.
    ''' Repeat similar steps for the other formats, such as "SCharacter", "SDate" and "Ageing", for generating a query based on the metadata available for reports
    ''' Clear the DrillDataSet dataset.
    ''' Fill the dataset based on the query which was created above; if that fails, the error is shown and the function returns.
    ''' If rows are retrieved, or for "CompareFiles", open a new instance of FrmDrillDownResult and show it; otherwise display "No records available to drill down".
    ''' </summary>
    ''' <returns>0</returns>
    Private Function DrilDown() As String
        Dim l As String = Nothing
        selRowNum = DataGridView1.CurrentCell.RowIndex
        Dim gridfld As String = Nothing
        Try
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i As Integer = 0 To gCFOrderFields.Count - 1
                    gridfld = gridfld & "[" & gCFOrderFields.Item(i) & "],"
                Next
            Else
                For i As Integer = 0 To gCFAllFields.Count - 1
                    gridfld = gridfld & "[" & gCFAllFields.Item(i) & "],"
                Next
            End If

            gridfld = gridfld.TrimEnd(",")
        Catch ex As Exception
        End Try

        AddGroupByClauseForDrillDown()
        gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1, CompareMethod.Text)

        If GFName = "Classify" Then


            CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
            If (CelValue.ToString = Nothing) Then
                l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            Else
                l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & "='" & QuoteSqlText(CelValue) & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & gDGVcurrentValueGroupBy & ""
            End If
        ElseIf GFName = "TopLastRecord" Then
            If gCFTopLastOptions = "Summary" Then

                CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
                If IsDate(CelValue) Then
                    CelValue = CDate(CelValue)
                    l = "select " & gridfld & " from [" & tabname & "] where format(" & gReFirstFld & ",""dd/mm/yyyy"")= Format('" & QuoteSqlText(CelValue) & "',""dd/mm/yyyy"")" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text))
                ElseIf IsNumeric(CelValue) = True Then
                    l = "select " & gridfld & " from [" & tabname & "] where " & gReFirstFld & "= " & CelValue & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & ""
                Else
                    l = "select " & gridfld & " from [" & tabname & "] where " & gReFirstFld & "= '" & QuoteSqlText(CelValue) & "'" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text))
                End If
            End If
        ElseIf GFName = "SNumeric" Then
            CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
            CelValue = CelValue.trim
            If LCase(CelValue) = LCase("Lower Bound") Then
                If gReGroupBy = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                End If
            ElseIf CelValue = "Upper Bound" Then
                Dim j As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " > " & gmax & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " > " & gmax & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                End If
            Else
                CelValue = CelValue.Replace("=", Nothing)
                Dim splnum As Object = CelValue.Split(">")
                CelValue = splnum(1)
                splnum = CelValue.Split("t")
                Dim num1 As Object = splnum(0)
                CelValue = splnum(1)
                Dim sp2 As Object = CelValue.Split("<")
                Dim num2 As Object = sp2(1)

                If gReGroupBy = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " >= " & num1 & " and " & gReFirstFld & " <=" & num2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " >= " & num1 & " and " & gReFirstFld & " <=" & num2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                End If
            End If
        ElseIf GFName = "SCharacter" Then
            CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
            If CelValue = "Lower Bound" Then
                If gReGroupBy = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                End If
            Else
                Dim substr As String = CelValue.Substring(CelValue.Length - 1)
                Dim sbstlcase As String = QuoteSqlText(LCase(substr))
                Dim sbstUcase As String = QuoteSqlText(UCase(substr))
                If gReGroupBy = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "] WHERE (left(" & gReFirstFld & ",1)='" & sbstlcase & "' or left(" & gReFirstFld & ",1)='" & sbstUcase & "') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    l = "Select " & gridfld & " from [" & tabname & "] WHERE (left(" & gReFirstFld & ",1)='" & sbstlcase & "' or left(" & gReFirstFld & ",1)='" & sbstUcase & "') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                End If
            End If
        ElseIf GFName = "SDate" Then
            CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
            If CelValue = "Lower Bound" Then
                If gReGroupBy = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                End If
            ElseIf CelValue = "Upper Bound" Then
                Dim aurw As Integer = gUpperBound.Count - 1

                If gReGroupBy = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " > CDate('" & gmax & "') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " > CDate('" & gmax & "') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                End If

            ElseIf CelValue = "Blanks" Then
                Dim aurw As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " is null " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text)
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " is null " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                End If
            Else
                CelValue = CelValue.Replace("=", Nothing)
                Dim splnum As Object = CelValue.Split(">")
                CelValue = splnum(1)
                splnum = CelValue.Split("-")
                Dim num1 As Object = splnum(0)
                CelValue = splnum(1)
                Dim sp2 As Object = CelValue.Split("<")
                Dim num2 As Object = sp2(1)
                If gReGroupBy = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " >= CDate('" & num1 & "') and " & gReFirstFld & " <= CDate('" & num2 & "') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " >= CDate('" & num1 & "') and " & gReFirstFld & " <= CDate('" & num2 & "')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                End If
            End If
        ElseIf GFName = "Ageing" Then
            CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
            If CelValue.Contains("Lower Bound ") Then
                CelValue = CelValue
            ElseIf CelValue.Contains("Upper Bound ") Then
                CelValue = CelValue
            Else
                Dim Splt As String()
                If CelValue.Contains(">") Then
                    Splt = CelValue.Split(">")
                    CelValue = Splt(1)
                ElseIf CelValue.Contains("<") Then
                    Splt = CelValue.Split("<")
                    CelValue = Splt(0)
                End If
            End If
            AddGroupByClauseForDrillDown()
            If CelValue.Contains("Lower Bound ") Then
                Dim sp2 As Object = CelValue.Split("<")
                CelValue = sp2(1)
                If gReGroupBy = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & CelValue & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & CelValue & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & UCase(Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text))
                End If
            ElseIf CelValue.Contains("Upper Bound") Then
                Dim splitval As Object = CelValue.Split(">=")
                CelValue = splitval(1)
                Dim j As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >" & CelValue & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "(DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >" & CelValue & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & UCase(Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text))
                End If

            ElseIf CelValue = "Blanks" Then
                Dim j As Integer = gUpperBound.Count - 1
                If gReGroupBy = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " is null " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text)
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " is null " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & UCase(Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text))
                End If
            Else
                CelValue = CelValue.Replace("=", Nothing)
                Dim splnum As Object = CelValue.Split("<")
                CelValue = splnum(0).Replace("and", "")
                Dim num1 As Object = splnum(0).Replace("and", "")
                Dim num2 As Object = splnum(1)
                If gReGroupBy = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & num1 & " and " & "DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & num2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & num1 & " and " & "DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & num2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text) & ""
                End If
            End If
        ElseIf GFName = "MIS" Then
            Select Case gReIncrVal
                Case "Month"
                    CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
                    Dim gridfd As Object = DataGridView1.Rows(selRowNum).Cells(1).Value
                    If gReGroupBy = Nothing Then
                        l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "format(dateadd('m', 0," & gReFirstFld & "),'mmm')='" & QuoteSqlText(CelValue) & "'" & " and " & "datepart('yyyy',dateadd('m', 0," & gReFirstFld & "))='" & QuoteSqlText(gridfd) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "format(dateadd('m', 0," & gReFirstFld & "),'mmm')='" & QuoteSqlText(CelValue) & "'" & " and " & "datepart('yyyy',dateadd('m', 0," & gReFirstFld & "))='" & QuoteSqlText(gridfd) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text) & ""
                    End If
                Case "Day"
                    CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
                    If gReGroupBy = Nothing Then
                        l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "format(" & gReFirstFld & ",'mm/dd/yyyy') = '" & QuoteSqlText(CelValue) & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "format(" & gReFirstFld & ",'mm/dd/yyyy') = '" & QuoteSqlText(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text) & ""
                    End If
                Case "Year"
                    CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
                    If gReGroupBy = Nothing Then
                        l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "datepart('yyyy',dateadd('yyyy',0," & gReFirstFld & " )) = '" & QuoteSqlText(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "datepart('yyyy',dateadd('yyyy',0," & gReFirstFld & " )) = '" & QuoteSqlText(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text) & ""
                    End If
                Case "Quarter"
                    CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
                    Dim gridfd As Object = DataGridView1.Rows(selRowNum).Cells(1).Value
                    If gReGroupBy = Nothing Then
                        l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='" & QuoteSqlText(CelValue) & "' " & " and " & "datepart('yyyy',dateadd('q',0," & gReFirstFld & ")) = '" & QuoteSqlText(gridfd) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='" & QuoteSqlText(CelValue) & "' " & " and " & "datepart('yyyy',dateadd('q',0," & gReFirstFld & ")) = '" & QuoteSqlText(gridfd) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text) & ""
                    End If
                Case "WeekDay"
                    Dim output As String = Nothing
                    CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
                    Dim Day As String = CelValue.ToString
                    If Day = "1" OrElse Day = "Sunday" Then
                        output = "Sunday"
                    ElseIf Day = "2" OrElse Day = "Monday" Then
                        output = ("Monday")
                    ElseIf Day = "3" OrElse Day = "Tuesday" Then
                        output = "Tuesday"
                    ElseIf Day = "4" OrElse Day = "Wednesday" Then
                        output = ("Wednesday")
                    ElseIf Day = "5" OrElse Day = "Thursday" Then
                        output = ("Thursday")
                    ElseIf Day = "6" OrElse Day = "Friday" Then
                        output = "Friday"
                    ElseIf Day = "7" OrElse Day = "Saturday" Then
                        output = "Saturday"
                    ElseIf Day = "8" OrElse Day = "Sunday" Then
                        output = "Sunday"
                    End If
                    If gReGroupBy = Nothing Then
                        l = "Select " & gridfld & " from [" & tabname & "]" & " where  Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday')='" & output & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        l = "Select " & gridfld & " from [" & tabname & "]" & " where  Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday')='" & output & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text) & " " & Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1, CompareMethod.Text)
                    End If
            End Select
        ElseIf GFName = "QuickSummarise" Then
            Dim qsFNames() As String = gReFirstFld.Split(",")
            Dim For_Loop As Integer
            Dim str_list As String = Nothing
            For For_Loop = 0 To qsFNames.Count - 1
                CelValue = DataGridView1.Rows(selRowNum).Cells(For_Loop).Value
                If CelValue.ToString = Nothing Then
                    str_list = str_list + qsFNames(For_Loop).ToString + " IS NUll AND "
                ElseIf IsNumeric(CelValue) Then
                    str_list = str_list + qsFNames(For_Loop).ToString + " = " & CelValue & " AND "
                Else
                    str_list = str_list + qsFNames(For_Loop).ToString + " = '" & QuoteSqlText(CelValue) & "' AND "
                End If
            Next
            str_list = str_list.Trim
            str_list = str_list.TrimEnd("D")
            str_list = str_list.TrimEnd("N")
            str_list = str_list.TrimEnd("A")
            If CelValue.ToString = Nothing Then
                l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & str_list & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            Else
                l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & str_list & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & gDGVcurrentValueGroupBy & ""
            End If
        ElseIf GFName = "KeySummarise" Then
            CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
            Dim precheck As String = Nothing
            Dim cd As String = Nothing
            precheck = CompPriFlds(gReFirstFld.ToString)

            If LCase(precheck) = LCase("text") Then
                If CelValue.ToString Is Nothing Then
                    cd = 1

                Else
                    cd = "'" & QuoteSqlText(CelValue) & "'"
                End If
            ElseIf LCase(precheck) = LCase("Date") Then
                If CelValue.ToString Is Nothing Then
                    cd = Nothing

                Else
                    cd = "CDate('" & QuoteSqlText(CelValue) & "')"
                End If
            Else
                If CelValue.ToString Is Nothing Then
                    cd = Nothing

                Else
                    cd = CelValue
                End If
            End If
            If CelValue.ToString = Nothing Then
                l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            Else
                l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & "=" & cd & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " " & gDGVcurrentValueGroupBy & ""
            End If
        ElseIf GFName = "Count" Then

            If gReGroupBy = Nothing Then
                l = "Select " & gridfld & " from [" & tabname & "] " & gReActualcond & ""
            Else

                If gReActualcond = Nothing Then
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart(" ")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("a")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("n")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("d")
                    l = "Select " & gridfld & " from [" & tabname & "]  WHERE " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                Else
                    l = "Select " & gridfld & " from [" & tabname & "] " & gReActualcond & "  " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                End If
            End If
        ElseIf GFName = "Total" Then
            If gReGroupBy = Nothing Then
                l = "Select " & gridfld & " from [" & tabname & "] " & gReActualcond & " "
            Else
                If gReActualcond = Nothing Then
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart(" ")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("a")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("n")
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimStart("d")
                    l = "Select " & gridfld & " from [" & tabname & "]  WHERE " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                Else
                    l = "Select " & gridfld & " from [" & tabname & "] " & gReActualcond & "  " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                End If
            End If

        ElseIf GFName = "SummariseDuplicates" Then
            Dim gRBfirst As String = Nothing
            Dim gRBSecond As String = Nothing
            Dim colCount00 As Integer = DataGridView1.ColumnCount - 1
            Dim intRow00 As Integer = selRowNum
            For coCount As Integer = 0 To colCount00 'add PRIMARY KEY field values and SECONDARY KEY in the find query

                Dim colText00 As String = DataGridView1.Columns(coCount).HeaderText
                If gReFirstFld.ToString = colText00.ToString Then
                    gRBfirst = DataGridView1.Rows(selRowNum).Cells(coCount).Value

                End If
                If gReSecFld.ToString = colText00.ToString Then
                    gRBSecond = DataGridView1.Rows(selRowNum).Cells(coCount).Value

                End If
            Next
            'retrieving field from meta data with thier repective data types

            Dim precheck As String = Nothing
            Dim cd As String = Nothing
            Dim d As String = Nothing

            precheck = CompPriFlds(gReFirstFld.ToString)
            If LCase(precheck) = LCase("text") Then
                cd = "'" & QuoteSqlText(gRBfirst) & "'"

            ElseIf LCase(precheck) = LCase("Date") Then
                cd = "CDate('" & QuoteSqlText(gRBfirst) & "')"
            Else

                cd = gRBfirst
            End If

            precheck = CompPriFlds(gReSecFld.ToString)

            If LCase(precheck) = LCase("text") Then
                d = "'" & QuoteSqlText(gRBSecond) & "'"

            ElseIf LCase(precheck) = LCase("Date") Then
                d = "CDate('" & QuoteSqlText(gRBSecond) & "')"
            Else
                d = gRBSecond
            End If

            If gReGroupBy = Nothing Then
                l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & "=" & cd & " and " & gReSecFld & "=" & d & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text)
            Else
                If gReActualcond = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & "  WHERE " & gReFirstFld & "=" & cd & " and " & gReSecFld & "=" & d & " " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & "=" & cd & " and " & gReSecFld & "=" & d & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  " & Replace(gDGVcurrentValueGroupBy, "WHERE", " and ", 1, 1, CompareMethod.Text)
                End If
            End If
        ElseIf GFName = "SummarizeDuplicatesSingle" Then
            Dim SRBfirst As String = Nothing
            For coCount As Integer = 0 To DataGridView1.Columns.Count - 2 'add PRIMARY KEY field values in the find query
                SRBfirst = SRBfirst + DataGridView1.Rows(selRowNum).Cells(coCount).Value.ToString + ","
            Next
            SRBfirst = SRBfirst.TrimEnd(",")

            'store in array of gReFirstFld and gRBfirst
            Dim RBFirstArray() As String = Nothing
            If gReFirstFld.Contains(",") = True Then
                gReFirstFld = gReFirstFld.Replace("[", Nothing)
                gReFirstFld = gReFirstFld.Replace("]", Nothing)
                RBFirstArray = gReFirstFld.Split(",")
                gReFirstFld = Nothing
                For i As Integer = 0 To RBFirstArray.Count - 1
                    gReFirstFld = gReFirstFld + "[" + RBFirstArray(i).ToString + "],"

                Next
                gReFirstFld = gReFirstFld.TrimEnd(",")
            End If
            If RBFirstArray IsNot Nothing Then
                Dim FinalArray As String = Nothing
                For ArrayCount As Integer = 0 To RBFirstArray.Count - 1
                    Dim Ele As String = DataGridView1.Rows(selRowNum).Cells(ArrayCount).Value.ToString
                    If IsDate(Ele) Then
                        Ele = CDate(Ele)
                        FinalArray = FinalArray + "format(" & RBFirstArray(ArrayCount).ToString & ",""dd/mm/yyyy"")= Format('" & QuoteSqlText(Ele) & "',""dd/mm/yyyy"")" & " and "
                    ElseIf IsNumeric(Ele) Then
                        FinalArray = FinalArray + "" & RBFirstArray(ArrayCount).ToString & "= " & Ele & " and "
                    Else
                        FinalArray = FinalArray + "" & RBFirstArray(ArrayCount).ToString & "= " & "'" & QuoteSqlText(Ele) & "' and "
                    End If

                Next
                FinalArray = FinalArray.TrimEnd(" ")
                FinalArray = FinalArray.TrimEnd("d")
                FinalArray = FinalArray.TrimEnd("n")
                FinalArray = FinalArray.TrimEnd("a")
                l = Nothing
                l = "select " & AddSQLQuotes(GetCurrentFileFIeldsWithoutSC_NO()) & " from [" & tabname & "] where " & FinalArray & Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)
            Else
                Dim SRBfArray As String = SRBfirst
                l = Nothing
                If gReGroupBy = Nothing Then
                    If IsDate(SRBfArray) Then
                        SRBfArray = CDate(SRBfArray)
                        l = "select " & AddSQLQuotes(GetCurrentFileFIeldsWithoutSC_NO()) & " from [" & tabname & "] where format(" & gReFirstFld & ",""dd/mm/yyyy"")= Format('" & QuoteSqlText(SRBfArray) & "',""dd/mm/yyyy"")" & Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)
                    ElseIf IsNumeric(SRBfArray) Then
                        l = "select " & AddSQLQuotes(GetCurrentFileFIeldsWithoutSC_NO()) & " from [" & tabname & "] where " & gReFirstFld & "= " & SRBfArray & Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)
                    Else
                        l = "select " & AddSQLQuotes(GetCurrentFileFIeldsWithoutSC_NO()) & " from [" & tabname & "] where " & gReFirstFld & "= '" & QuoteSqlText(SRBfArray) & "'" & Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)
                    End If
                Else
                    If IsDate(SRBfArray) Then
                        SRBfArray = CDate(SRBfArray)
                        l = "select " & AddSQLQuotes(GetCurrentFileFIeldsWithoutSC_NO()) & " from [" & tabname & "] where format(" & gReFirstFld & ",""dd/mm/yyyy"")= Format('" & QuoteSqlText(SRBfArray) & "',""dd/mm/yyyy"")" & Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text) & Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1, CompareMethod.Text)
                    ElseIf IsNumeric(SRBfArray) Then
                        l = "select " & AddSQLQuotes(GetCurrentFileFIeldsWithoutSC_NO()) & " from [" & tabname & "] where " & gReFirstFld & "= " & SRBfArray & Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text) & Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1, CompareMethod.Text)
                    Else
                        l = "select " & AddSQLQuotes(GetCurrentFileFIeldsWithoutSC_NO()) & " from [" & tabname & "] where " & gReFirstFld & "= '" & QuoteSqlText(SRBfArray) & "'" & Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text) & Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1, CompareMethod.Text)
                    End If
                End If
            End If

        ElseIf GFName = "CompareFiles" Then
            If DataGridView1.CurrentCell.ColumnIndex = 1 Then
                CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
                If CelValue.ToString = Nothing Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                ElseIf IsNumeric(CelValue) Then
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & "=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    l = "Select " & gridfld & " from [" & tabname & "]" & " WHERE " & gReFirstFld & "='" & QuoteSqlText(CelValue) & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                End If
            ElseIf DataGridView1.CurrentCell.ColumnIndex = 2 Then
                CelValue = DataGridView1.Rows(selRowNum).Cells(0).Value
                If CelValue.ToString = Nothing Then
                    l = "Select " & gReIncrVal & " from [" & gReSecFld & "]" & " WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                ElseIf IsNumeric(CelValue) Then
                    l = "Select " & gReIncrVal & " from [" & gReSecFld & "]" & " WHERE " & gReFirstFld & "=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    l = "Select " & gReIncrVal & " from [" & gReSecFld & "]" & " WHERE " & gReFirstFld & "='" & QuoteSqlText(CelValue) & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                End If
            End If

        End If
        DrillDataSet.Clear()
        Dim rcount As Integer = 0
        Try
            DrillDataSet = FillDataset(l, CommandType.Text, Nothing)

            rcount = DrillDataSet.Tables(0).Rows.Count

        Catch ex As Exception
            ' FillDataset reports a query the provider rejects only through ValidateQry; its empty
            ' DataSet then has no table, so that failure is named here instead of "table 0".
            MessageBox.Show(If(ValidateQry, ex.Message, "eCAAT has detected an error in the given criteria, please check"), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try

        If Not rcount < 1 Then
            Dim frm As New FrmDrillDownResult
            DrillQryString = l
            frm.ShowDialog()
            frm.Dispose()
        ElseIf GFName = "CompareFiles" Then
            Dim frm As New FrmDrillDownResult
            DrillQryString = l
            frm.ShowDialog()
            frm.Dispose()
        Else
            MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return 0
        End If
        Return 0
    End Function

    Private Shared Function QuoteSqlText(ByVal value As Object) As String
        If value Is Nothing OrElse TypeOf value Is DBNull Then
            Return ""
        End If
        Return CStr(value).Replace("'", "''")
    End Function
End Class
