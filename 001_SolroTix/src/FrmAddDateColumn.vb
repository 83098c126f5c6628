' Adds a derived date column (day, month, year, week, quarter, weekday or month name, financial
' year, or days into the financial year) built from one chosen date column. The user picks the
' source column, a start month, a format token from the buttons and a new column name, then
' presses OK. Without the server connection, OK builds an ACE/Jet query over the workbook sheet
' (or a local database in demo mode) and copies the single result column into the next free column
' of the active Excel sheet. With the server connection active, OK builds a SQL Server query into
' Server_Connection.gQrySQL and shows the rows in FrmNavigate. All inputs reach the queries
' through shared state in GlobalVariable1 and Server_Connection.
Option Compare Text

Public Class FrmAddDateColumn

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
    Private Sub Cbo_Months_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Months.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Global variables are loaded only when the server connection is inactive; in server mode they
    ''' are expected to be set already.
    ''' </summary>
    Private Sub FrmAddDateColumn_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        If GlobalVariable1.SCAAT_SelectState Then
            GlobalVariable1.QuickTip = "Add Date Column"
        Else
            GlobalVariable1.QuickTip = "Add Date Column"

        End If
        If Server_Connection.Svr_sCAAT_Active Then

        Else
            Call GlobalVariable1.LoadGlobalVariables()

        End If

        ' Source column choices come only from GlobalVariable1.gCFDate, so only columns listed
        ' there can be used.
        For i As Integer = 0 To GlobalVariable1.gCFDate.Count - 1
            Cbo_SourceDateColumn.Items.Add(GlobalVariable1.gCFDate(i))
        Next

        ' Setting index 0 requires both combos to hold at least one item; with Cbo_Months at index
        ' 0 the start month is 1.
        Cbo_Months.SelectedIndex = 0
        Cbo_SourceDateColumn.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Each format button only writes a token into Txt_NewDataFormat and a sample into
    ''' Txt_ExampleOutput; OK branches on that token text.
    ''' </summary>
    Private Sub D_Button_Click(sender As Object, e As EventArgs) Handles D_Button.Click
        Txt_NewDataFormat.Text = "D"
        Txt_ExampleOutput.Text = "Displayes Day Value based on the Fields." & vbNewLine & "Example : 1-1-2015  Shows as 1."
    End Sub
    Private Sub M_Button_Click(sender As Object, e As EventArgs) Handles M_Button.Click
        Txt_NewDataFormat.Text = "M"
        Txt_ExampleOutput.Text = "Displayes Month Value based on the Fields." & vbNewLine & "Example : 1-1-2015 shows as 1."
    End Sub
    Private Sub YY_Button_Click(sender As Object, e As EventArgs) Handles YY_Button.Click
        Txt_NewDataFormat.Text = "YY"
        Txt_ExampleOutput.Text = "Displayes Year Value based on the Fields." & vbNewLine & "Example : 1-1-2015 shows as 15."
    End Sub
    Private Sub DD_Button_Click(sender As Object, e As EventArgs) Handles DD_Button.Click
        Txt_NewDataFormat.Text = "DD"
        Txt_ExampleOutput.Text = "Displayes Day Value based on the Fields." & vbNewLine & " Example : 1-1-2015 shows as 01."
    End Sub
    Private Sub MM_Button_Click(sender As Object, e As EventArgs) Handles MM_Button.Click
        Txt_NewDataFormat.Text = "MM"
        Txt_ExampleOutput.Text = "Displayes Month value based on the Fields." & vbNewLine & "Example : 1-1-2015 shows as 01."
    End Sub
    Private Sub YYYY_Button_Click(sender As Object, e As EventArgs) Handles YYYY_Button.Click
        Txt_NewDataFormat.Text = "YYYY"
        Txt_ExampleOutput.Text = "Displayes Year Value based on the Fields." & vbNewLine & "Example : 1-1-2015 shows as 2015."
    End Sub
    ''' <summary>
    ''' The WK token is rewritten to WW before the local Format call and is matched as WK in the
    ''' server query.
    ''' </summary>
    Private Sub WK_Button_Click(sender As Object, e As EventArgs) Handles WK_Button.Click
        Txt_NewDataFormat.Text = "WK"
        Txt_ExampleOutput.Text = "Displayes Week Number based on the Fields." & vbNewLine & "Example : 1-1-2015 shows as 1."
    End Sub
    Private Sub DDD_Button_Click(sender As Object, e As EventArgs) Handles DDD_Button.Click
        Txt_NewDataFormat.Text = "DDD"
        Txt_ExampleOutput.Text = "Displayes Day Value based on the Fields." & vbNewLine & "Example : 1-1-2015 shows as Thu."
    End Sub
    Private Sub MMM_Button_Click(sender As Object, e As EventArgs) Handles MMM_Button.Click
        Txt_NewDataFormat.Text = "MMM"
        Txt_ExampleOutput.Text = "Displayes Month value based on the Fields." & vbNewLine & "Example : 1-1-2015 shows as Jan."
    End Sub
    Private Sub FY_Button_Click(sender As Object, e As EventArgs) Handles FY_Button.Click
        Txt_NewDataFormat.Text = "FY"
        Txt_ExampleOutput.Text = "Displayes Financial Year based on the Fields and Start Month." & vbNewLine & "Example : 1-1-2015 , start Month as April then it shows as 2015."
    End Sub

    ''' <summary>
    ''' This button writes the token FY-D, which both OK paths test for.
    ''' </summary>
    Private Sub FD_Button_Click(sender As Object, e As EventArgs) Handles FD_Button.Click
        Txt_NewDataFormat.Text = "FY-D"
        Txt_ExampleOutput.Text = "Displayes Number of Days Between Financial Year Starting Date to specified Date field." & vbNewLine &
            "Example : 10-5-2014 , Start Month as April then it shows as 40."
    End Sub
    Private Sub DDDD_Button_Click(sender As Object, e As EventArgs) Handles DDDD_Button.Click
        Txt_NewDataFormat.Text = "DDDD"
        Txt_ExampleOutput.Text = "Displayes Day Value based on the Fields." & vbNewLine & "Example : 1-1-2015 shows as Thursday."
    End Sub
    Private Sub MMMM_Button_Click(sender As Object, e As EventArgs) Handles MMMM_Button.Click
        Txt_NewDataFormat.Text = "MMMM"
        Txt_ExampleOutput.Text = "Displayes Month value based on the Fields." & vbNewLine & "Example : 1-1-2015 shows as January."
    End Sub
    Private Sub Q_Button_Click(sender As Object, e As EventArgs) Handles Q_Button.Click
        Txt_NewDataFormat.Text = "Q"
        Txt_ExampleOutput.Text = "Displayes Quarter number based on the Fields." & vbNewLine & "Example : 1-1-2015 shows as 1."
    End Sub
    ''' <summary>
    ''' OK validates the inputs, then the local path runs one query, writes it to the sheet and
    ''' closes; the server path is handed to sCAAT_Ok_Button_Click_Event.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        GlobalVariable1.EmptyGlobalVariables()
        ErrorProvider1.Clear()
        If Server_Connection.Svr_sCAAT_Active Then
            sCAAT_Ok_Button_Click_Event()
        Else

            ' The checks run in order, so only the first failing field gets an error mark and
            ' focus; blank or whitespace-only text is rejected.
            If Txt_NewDataFormat.Text = vbNullString Or Len(Txt_NewDataFormat.Text.Trim) = 0 Then
                ErrorProvider1.SetError(Txt_NewDataFormat, "Select the date format")
                Txt_NewDataFormat.Focus()
            ElseIf Txt_NewColumnName.Text = vbNullString Or Len(Txt_NewColumnName.Text.Trim) = 0 Then
                ErrorProvider1.SetError(Txt_NewColumnName, "Enter the new column name")
                Txt_NewColumnName.Focus()
            ElseIf GlobalVariable1.gCFOrderFields.Contains(Txt_NewColumnName.Text) Then
                ErrorProvider1.SetError(Txt_NewColumnName, "Given New column Name already exists.")
                Txt_NewColumnName.Focus()
            Else

                Dim strsql As String = Nothing
                Dim datestr As String = Nothing
                Dim DateColumn As String

                datestr = CStr(Txt_NewDataFormat.Text)
                If datestr = "WK" Then
                    datestr = "WW"
                End If
                DateColumn = Cbo_SourceDateColumn.SelectedItem.ToString()
                ' Option Compare Text makes these comparisons case-insensitive, so typed fy or Fy
                ' still matches.
                If Txt_NewDataFormat.Text = "FY" Then
                    Dim i As Integer
                    i = Cbo_Months.SelectedIndex + 1
                    ' With April picked, i is 4; 1-1-2015 has month 1 < 4 and gives 2015, while
                    ' 10-5-2014 has month 5 >= 4 and gives 2015. With the default index 0, i is 1
                    ' and every date gets its year + 1.
                    strsql = "Select IIF(Month([" & DateColumn & "])>=" & i & " , Year([" & DateColumn & "])+1, Year([" & DateColumn & "])) as [Financial Year] from [" & GlobalVariable1.tabname & "]"
                ElseIf Txt_NewDataFormat.Text = "FY-D" Then
                    ' With April as the start, 10-5-2014 has month 5 >= 4, so the year is 2015. If
                    ' "1/4/2015" is read as 1 April 2015, that is 326 days away, and 365 - 326 + 1
                    ' = 40. The start is 1/ followed by the month picked in Cbo_Months.
                    Dim i As Integer = Cbo_Months.SelectedIndex + 1
                    strsql = "Select 365- (DateDiff ('D',[" & DateColumn & "] , ""1/" & i & "/"" & IIF(Month([" & DateColumn & "])>=" & i & " , Year([" & DateColumn & "])+1, Year([" & DateColumn & "]))))+1 " &
                        "as [Financial Year] from [" & GlobalVariable1.tabname & "]"
                Else
                    ' The token is used as the Jet Format pattern, so DDD gives Thu and MMMM gives
                    ' January for 1-1-2015; only this one column is selected.
                    strsql = "Select format([" & DateColumn & "],""" & datestr & """) from [" & GlobalVariable1.tabname & "]"
                End If
                Dim cndRecordset123Jet As ADODB.Recordset

                cndRecordset123Jet = New ADODB.Recordset
                ' The recordset comes back whether or not it opened, which is why its State is
                ' tested before closing.
                cndRecordset123Jet = GetContentFromDB123Jet(GlobalVariable1.s, strsql)
                NewAddDateColumn(cndRecordset123Jet)
                If cndRecordset123Jet.State = ADODB.ObjectStateEnum.adStateOpen Then cndRecordset123Jet.Close()
                Me.Close()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs the given statement read-only and returns the recordset; GlobalVariable1.s supplies the
    ''' data source, and the strFileName argument is not used in the body.
    ''' </summary>
    Function GetContentFromDB123Jet(ByVal strFileName As String, ByVal strSQLStatement As String) As ADODB.Recordset
        Dim rs As ADODB.Recordset
        Dim cndConnection As ADODB.Connection
        Dim connStr123Jet As String
        Dim strSQL As String

        cndConnection = New ADODB.Connection

        'filename is based on XLSX file type.
        If GlobalVariable1.gREeCAATDemo Then
            ' In demo mode the query runs against a fixed Access database instead of the workbook.
            connStr123Jet = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' HDR=YES makes the sheet's first row the column names, so the bracketed column and
            ' tabname in the query resolve against the header row and sheet.
            connStr123Jet = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If

        strSQL = strSQLStatement
        rs = New ADODB.Recordset
        Try
            'Let's make this recordset so we can populate with
            '  the requested data.
            cndConnection.ConnectionString = connStr123Jet
            cndConnection.Mode = ADODB.ConnectModeEnum.adModeRead
            cndConnection.Open()
            ' The recordset opens its own connection from the string, so closing cndConnection
            ' afterwards leaves rs open for the caller.
            rs.Open(strSQL, connStr123Jet, _
                ADODB.CursorTypeEnum.adOpenKeyset, _
                ADODB.LockTypeEnum.adLockReadOnly)

        Catch exAny As Exception
        End Try
        If cndConnection.State = ADODB.ObjectStateEnum.adStateOpen Then cndConnection.Close()
        Return rs

    End Function
    ''' <summary>
    ''' Writes the recordset as a new column on the active sheet and always returns 0; any error is
    ''' shown in a message box.
    ''' </summary>
    Public Function NewAddDateColumn(ByVal recordset) As Object
        Try

            Dim rsCount As Integer
            rsCount = recordset.Fields.Count

            ' Application.Version is text such as "16.0"; the part before the first dot gives 16 >
            ' 8. With no dot, InStr returns 0 and Mid gets a length of -1, which raises an error;
            ' the Catch below reports it and nothing is written.
            If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", vbTextCompare) - 1)) > 8 Then 'office 2003 =11 an upper version
                ' The header goes into row 1 one column past the used range, so with data in A:E
                ' it lands in F1.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count + 1).value = Txt_NewColumnName.Text.ToString
                ' Writing the header first widens UsedRange by one column, so Count now points at
                ' the new column; reordering these lines would put the bold and the data in the
                ' wrong column.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count).font.bold = True
                ' Values start in row 2 under the header, and the query alias is not written
                ' because CopyFromRecordset copies values only.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count).CopyFromRecordset(recordset)
            Else
            End If
            ' Autofit runs even when the version test skips the writes.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' The same help topic is opened from the server help file or the local help file, depending on
    ''' the mode.
    ''' </summary>
    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        If Server_Connection.Svr_sCAAT_Active Then
            Help.ShowHelp(Me, GlobalVariable1.sCAAT_gReHelpFile, HelpNavigator.Topic, "AddDateColumn.html")
        ElseIf Not Server_Connection.Svr_sCAAT_Active Then

            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "AddDateColumn.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using ob As New Frm_TipOftheDay
            ob.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' Server path: it validates like the local path, sets gQrySQL for the chosen token and shows
    ''' the results; any exception ends the progress bar and shows the message.
    ''' </summary>
    Private Sub sCAAT_Ok_Button_Click_Event()
        Try
            GlobalVariable1.EmptyGlobalVariables()
            ErrorProvider1.Clear()
            If Txt_NewDataFormat.Text = vbNullString Or Len(Txt_NewDataFormat.Text.Trim) = 0 Then
                ErrorProvider1.SetError(Txt_NewDataFormat, "Select the date format")
                Txt_NewDataFormat.Focus()
            ElseIf Txt_NewColumnName.Text = vbNullString Or Len(Txt_NewColumnName.Text.Trim) = 0 Then
                ErrorProvider1.SetError(Txt_NewColumnName, "Enter the new column name")
                Txt_NewColumnName.Focus()
            ElseIf GlobalVariable1.gCFOrderFields.Contains(Txt_NewColumnName.Text) Then
                ErrorProvider1.SetError(Txt_NewColumnName, "Given New column Name already exists.")
                Txt_NewColumnName.Focus()
            Else

                Dim strsql As String = Nothing
                Dim datestr As String = Nothing
                Dim DateColumn As String

                datestr = CStr(Txt_NewDataFormat.Text)
                If datestr = "WK" Then
                    datestr = "WW"
                End If
                ' GFName labels the operation for code that reads it later.
                GlobalVariable1.GFName = "Add Date Column"

                ' Closing brackets are doubled so the names stay valid inside the [ ] quoting.
                DateColumn = Cbo_SourceDateColumn.SelectedItem.ToString().Replace("]", "]]")
                Dim NewColumnName As String = Txt_NewColumnName.Text.Replace("]", "]]")
                If Txt_NewDataFormat.Text = "D" Then
                    ' Each branch keeps the columns from GetCurrentFileFIeldsWithoutSC_NO and
                    ' appends one derived column aliased as the new name.
                    Server_Connection.gQrySQL = "Select " & GlobalVariable1.GetCurrentFileFIeldsWithoutSC_NO() & ",datepart(D,[" & DateColumn & "]) as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                ElseIf Txt_NewDataFormat.Text = "M" Then
                    Server_Connection.gQrySQL = "Select " & GlobalVariable1.GetCurrentFileFIeldsWithoutSC_NO() & ",datepart(M,[" & DateColumn & "]) as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                ElseIf Txt_NewDataFormat.Text = "YY" Then
                    Server_Connection.gQrySQL = "Select " & GlobalVariable1.GetCurrentFileFIeldsWithoutSC_NO() & ",format([" & DateColumn & "],'yy') as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                ElseIf Txt_NewDataFormat.Text = "DD" Then
                    Server_Connection.gQrySQL = "Select " & GlobalVariable1.GetCurrentFileFIeldsWithoutSC_NO() & ",format([" & DateColumn & "],'dd') as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                ElseIf Txt_NewDataFormat.Text = "MM" Then
                    Server_Connection.gQrySQL = "Select " & GlobalVariable1.GetCurrentFileFIeldsWithoutSC_NO() & ",format([" & DateColumn & "],'MM') as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                ElseIf Txt_NewDataFormat.Text = "YYYY" Then
                    Server_Connection.gQrySQL = "Select " & GlobalVariable1.GetCurrentFileFIeldsWithoutSC_NO() & ",datepart(yyyy,[" & DateColumn & "]) as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                ElseIf Txt_NewDataFormat.Text = "DDD" Then
                    ' In SQL Server, SUBSTRING starting at 0 with length 4 returns the first three
                    ' characters, so Thursday becomes Thu.
                    Server_Connection.gQrySQL = "Select " & GlobalVariable1.GetCurrentFileFIeldsWithoutSC_NO() & ", SUBSTRING (datename(WEEKDAY  ,[" & DateColumn & "]),0,4) as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                ElseIf Txt_NewDataFormat.Text = "MMM" Then
                    Server_Connection.gQrySQL = "Select " & GlobalVariable1.GetCurrentFileFIeldsWithoutSC_NO() & ", SUBSTRING (datename(month  ,[" & DateColumn & "]),0,4) as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                ElseIf Txt_NewDataFormat.Text = "FY" Then
                    Dim i As Integer
                    i = Cbo_Months.SelectedIndex + 1
                    ' Same financial-year rule as the local path: for April (i = 4), March 2015
                    ' gives 2015 and May 2015 gives 2016.
                    Server_Connection.gQrySQL = "Select " & GlobalVariable1.GetCurrentFileFIeldsWithoutSC_NO() & ",IIF(Month([" & DateColumn & "])>=" & i & " , Year([" & DateColumn & "])+1, Year([" & DateColumn & "])) as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                ElseIf Txt_NewDataFormat.Text = "DDDD" Then
                    Server_Connection.gQrySQL = "Select " & GlobalVariable1.GetCurrentFileFIeldsWithoutSC_NO() & ",datename(WEEKDAY  ,[" & DateColumn & "]) as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                ElseIf Txt_NewDataFormat.Text = "MMMM" Then
                    Server_Connection.gQrySQL = "Select " & GlobalVariable1.GetCurrentFileFIeldsWithoutSC_NO() & ", datename(month  ,[" & DateColumn & "]) as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                ElseIf Txt_NewDataFormat.Text = "FY-D" Then
                    ' The string 'MM/01/' + year, MM being the month picked in Cbo_Months, is read
                    ' as the first of that month only under a month-first server date format. With
                    ' April, 10 May 2014 gives 365 - 326 + 1 = 40.
                    Dim i As Integer = Cbo_Months.SelectedIndex + 1
                    ' Unlike the other branches, FY-D selects every column with * rather than the
                    ' helper's list.
                    Server_Connection.gQrySQL = "Select *,365-(DATEDIFF (DAY,[" & DateColumn & "],'" & i.ToString("00") & "/01/' + convert(varchar,IIF(Month([" & DateColumn & "])>=" & i & ",year([" & DateColumn & "])+1,year([" & DateColumn & "])))))+1 as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                ElseIf Txt_NewDataFormat.Text = "WK" Then
                    Server_Connection.gQrySQL = "Select " & GlobalVariable1.GetCurrentFileFIeldsWithoutSC_NO() & ", datepart(WEEK,[" & DateColumn & "]) as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                ElseIf Txt_NewDataFormat.Text = "Q" Then
                    Server_Connection.gQrySQL = "Select " & GlobalVariable1.GetCurrentFileFIeldsWithoutSC_NO() & ", datepart(Quarter,[" & DateColumn & "]) as [" & NewColumnName & "] from [" & Server_Connection.Svr_gReTblNo & "] "
                End If
                Dim newobj As New FrmNavigate()
                GlobalVariable1.STartProgressBar()
                With newobj
                    ' FrmResultsEarlyBinding runs gQrySQL, so that string must be set first;
                    ' results are read from GlobalVariable1.cDs.Tables(0).
                    If Server_Connection.FrmResultsEarlyBinding() Then


                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then

                            GlobalVariable1.EndProgressBar()
                            MessageBox.Show("No Records Found", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' Leaving here keeps this form open with its inputs, and the progress
                            ' bar is ended on every exit.
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Please check your inputs", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GlobalVariable1.EndProgressBar()
                        Exit Sub
                    End If
                    Me.Cursor = Cursors.Default
                    GlobalVariable1.EndProgressBar()
                    ' Results are shown modally and disposed before this form closes.
                    .ShowDialog()
                    .Dispose()
                End With
                Me.Close()


            End If

        Catch ex As Exception
            ' The progress bar is ended here too, because an exception can skip the calls inside
            ' the With block.
            GlobalVariable1.EndProgressBar()
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

End Class
