' Runs the analysis the user picked and shows its result in this form's grid. Display_Result reads
' the shared GFName to choose a query builder and a window title. It then runs the query through
' FillDataset against either a fixed Access database or the Excel workbook whose path is in s.
' Finally it binds the first table to DataGridView1, handles the empty case and formats percentage
' columns. FillDataset reports query errors through the shared ValidateQry flag, and
' Display_Result checks that flag before using cDs. Option Compare Text makes the Select Case and
' the GFName comparisons below case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports SolroTix.ExtensionMethods
Partial Public Class FrmResultForm
    Inherits System.Windows.Forms.Form

#Region "MenuEntitiesResult"
    Public Sub Display_Result()
        ' Clearing cDs means the branches that never call FillDataset (such as CumulativeTotal or
        ' SystematicSampling) leave it at Nothing instead of holding the previous run's rows.
        cDs = Nothing

        STartProgressBar()

        ' Each Case sets QryString and ResultFormName. A GFName that matches no Case, such as
        ' SystematicSampling, leaves QryString at whatever value it already held.
        Select Case GFName
            Case "Classify"
                QryString = Classify()
                ResultFormName = "Classify"
            Case "SNumeric"
                QryString = NumericStratification()
                ResultFormName = "Numeric Stratification"
            Case "SDate"
                QryString = DateStratification()
                ResultFormName = "Date Stratification"
            Case "SCharacter"
                QryString = CharacterStratification()
                ResultFormName = "Character Stratification"
            Case "Ageing"
                QryString = Ageingg()
                ResultFormName = "Ageing"
            Case "MIS"
                QryString = MIS()
                ResultFormName = "MIS"
            Case "QuickSummarise"
                QryString = QuickSummarize()
                ResultFormName = "Quick Summarize"
            Case "KeySummarise"
                QryString = KeyfieldSummarize()
                ResultFormName = "Keyfield Summarize"
            Case "Count"
                QryString = AnalysisCount()
                ResultFormName = "Count"
            Case "Total"
                QryString = AnalysisTotal()
                ResultFormName = "Sum"
            Case "CumulativeTotal"
                QryString = Cumulative_Total()
                ResultFormName = "Cumulative Total"
            Case "Outliers"
                QryString = Outlier()
                ResultFormName = "Outliers"
            Case "Benfords_FirstDigit"
                QryString = BenfordFirstQuery
                ResultFormName = "Benford's Law"
            Case "Benfords_SecondDigit"
                QryString = BenfordSecondQuery
                ResultFormName = "Benford's Law"
            Case "Benfords_ThirdDigit"
                QryString = BenfordsThirdQuery
                ResultFormName = "Benford's Law"
            Case "Benfords_FourthDigit"
                QryString = BenfordFourthQuery
                ResultFormName = "Benford's Law"
            Case "DupIdentification"

                ' DupIdentification and SummarizeDuplicatesSingle run the same builder and differ
                ' only in the title shown.
                QryString = IdentifyDuplicatesNew()
                ResultFormName = " Identify Duplicates"
            Case "UniqueIdentification"

                QryString = IdentifyUniquesNew()
                ResultFormName = "Identify Unique"

            Case "SummarizeDuplicatesSingle"

                QryString = IdentifyDuplicatesNew()
                ResultFormName = "Identify Duplicates - Summarize"

            Case "DupNDupIdentification"

                QryString = IdentifyDupNDupDuplicates()
                ResultFormName = "Identify Duplicates In Duplicates"

            Case "DupNDupUniqueIdentification"

                QryString = IdentifyDupNDupUniques()
                ResultFormName = "Identify Duplicates In Unique"

            Case "SummariseDuplicates"

                QryString = SummarizeDuplicates()
                ResultFormName = "Summarize Duplicates"

            Case "OutOfMask"

                QryString = outofmaskQry
                ResultFormName = "Out Of Mask"

            Case "TopLastRecord"

                QryString = TopLastRecordQry
                ResultFormName = "TopLast 'X' Records"
            ' This branch builds no QryString. It loads the whole table filtered by gReActualcond
            ' and passes it to ExportFiles, and the check after the Select skips the shared query
            ' run for it.
            Case "RandomSampling"
                ResultFormName = "Random Sampling"
                GFName = "RandomSampling"

                Dim path As String = "c:\"
                Dim dS As New DataSet
                Dim cmdText As String = "SELECT * FROM [" & tabname & "] " & gReActualcond
                dS = FillDataset(cmdText, CommandType.Text, Nothing)

                ExportFiles(dS)

            ' This branch restarts the progress bar before and after the export. Like
            ' RandomSampling, it is excluded from the shared query run below.
            Case "DateDifference"
                EndPrb()
                StartPrB()
                ResultFormName = "Date Difference"
                GFName = "DateDifference"

                Dim path As String = "c:\"
                Dim dS As New DataSet
                Dim cmdText As String = "SELECT * FROM [" & tabname & "] " & gReActualcond
                dS = FillDataset(cmdText, CommandType.Text, Nothing)

                ExportFiles(dS)
                EndPrb()
                StartPrB()


            Case "JoinSheets"
                QryString = JoinFile()
                ResultFormName = "Join Files "


            Case "RelationShipBuilder"
                QryString = RelationshipBuilder()
                ResultFormName = "Relationship Builder"

            Case "CompareFiles"

                QryString = CompareFiles()

                ResultFormName = "Compare Files"

            Case "AuthenticationCheck"
                QryString = AuthorisationCheck()
                ResultFormName = "Authentication Check"


            Case "StraRandomNumeric"
                QryString = NumericStratification_SRSampling()
                ResultFormName = "Stratified Random Sampling-Numeric"
            Case "SRSDate"
                QryString = SRSDateStratification()
                ResultFormName = "Stratified Random Sampling-Date"
            Case "SRSCharacter"
                QryString = SRSCharacterStratification()
                ResultFormName = "Stratified Random Sampling-Character"

            Case "Dynamic Filter"

                QryString = "Select * from [" & tabname & "]"

                ResultFormName = "Dynamic Filter"

            Case "DateGaps"

                QryString = DateGaps()

                ResultFormName = "Date Gaps"

            Case "NumGaps"

                QryString = NumericGaps()
                ResultFormName = "Numeric Gaps"

            Case "CharGaps"

                QryString = CharacterGaps()
                ResultFormName = "Character Gaps"

            Case "Sequence"

                QryString = Sequence()
                ResultFormName = "Sequence"

            Case "Periodicity"

                QryString = periodicity()
                ResultFormName = "Periodicity Check"

            Case "RemoveDuplicates"

                QryString = RemoveDuplicatesInDuplicatesNew()
                ResultFormName = "Remove Duplicates"

            Case "RemoveDupInDup"

                QryString = RemoveDuplicatesInDuplicates()
                ResultFormName = "Remove Duplicates In Duplicates"
        End Select


        ' Five analyses are excluded here: CumulativeTotal, SystematicSampling and Sequence build
        ' their results elsewhere, and RandomSampling and DateDifference have already exported
        ' their data. Every other GFName runs QryString here.
        If GFName <> "CumulativeTotal" And GFName <> "SystematicSampling" And GFName <> "RandomSampling" And GFName <> "Sequence" And GFName <> "DateDifference" Then

            cDs = FillDataset(QryString, CommandType.Text, Nothing)
            ' ValidateQry is False only after an OleDbException inside FillDataset. In that case
            ' the user has already seen an error message, so the form stops here with the progress
            ' bar closed and the grid untouched.
            If ValidateQry = False Then
                EndProgressBar()
                Exit Sub
            End If
            ' Resume Layout after clearing controls

            Me.ResumeLayout()

            ' Give me Double Buffering
            DataGridView1.DoubleBuffered(True)


        End If

        If GFName = "OutOfMask" Then
            ' Columns.Add appends at the end, so Columns.Count - 1 is the new MaskResult column.
            ' Every row the query returned is labelled "Wrong Pattern".
            cDs.Tables(0).Columns.Add("MaskResult")
            For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                cDs.Tables(0).Rows(i)(cDs.Tables(0).Columns.Count - 1) = "Wrong Pattern"
            Next

            If cDs.Tables(0).Rows.Count >= 1 Then
                DataGridView1.DataSource = cDs.Tables(0)
            Else
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        ElseIf GFName = "CharGaps" Then
            ' CharacterGaps_Result fills the grid from the query result. Unlike the other empty
            ' cases, an empty CharGaps result closes the whole form.
            CharacterGaps_Result()
            ' Resume Layout after clearing controls
            Me.ResumeLayout()

            ' Give me Double Buffering
            DataGridView1.DoubleBuffered(True)
            If DataGridView1.Rows.Count < 1 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End If

        ElseIf GFName = "CumulativeTotal" Then

            ' cDs is Nothing in this branch, so CumulativeTotalResult alone decides what the grid
            ' shows.
            CumulativeTotalResult()
            ' Resume Layout after clearing controls
            Me.ResumeLayout()

            ' Give me Double Buffering
            DataGridView1.DoubleBuffered(True)
            If DataGridView1.Rows.Count < 1 Then

                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


        ElseIf GFName = "SystematicSampling" Then
            SystematicSamplingResult()


            ' This title is set on GlobalVariable1.ResultFormName, while Me.Text further down is
            ' built from the ResultFormName this form sees.
            GlobalVariable1.ResultFormName = "Systematic Sampling"
            ' Resume Layout after clearing controls
            Me.ResumeLayout()

            ' Give me Double Buffering
            DataGridView1.DoubleBuffered(True)
            If DataGridView1.Rows.Count < 1 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        ElseIf GFName = "StraRandomNumeric" Then
            ' The three stratified random sampling branches bind the grid exactly as the default
            ' branch does, but without its Try.
            If cDs.Tables(0).Rows.Count >= 1 Then
                DataGridView1.DataSource = cDs.Tables(0)
            Else
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        ElseIf GFName = "SRSDate" Then
            If cDs.Tables(0).Rows.Count >= 1 Then
                DataGridView1.DataSource = cDs.Tables(0)
            Else
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        ElseIf GFName = "SRSCharacter" Then
            If cDs.Tables(0).Rows.Count >= 1 Then
                DataGridView1.DataSource = cDs.Tables(0)
            Else
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            ' The Catch shows the same "no records" message when cDs or its first table is
            ' missing, for example when the query returned no table.
            Try
                If cDs.Tables(0).Rows.Count >= 1 Then
                    DataGridView1.DataSource = cDs.Tables(0)
                Else
                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
        ' Format DataGridView
        ResultDataGridViewSettings()

        ' TotalRec is taken from the grid just after binding, so both numbers in the label match
        ' at this point; with 25 rows the label reads "25/25 Records".
        TotalRec = DataGridView1.RowCount
        lblRecords.Text = DataGridView1.RowCount & "/" & TotalRec & " Records"




        Me.Cursor = Cursors.Default
        UpDateMyStatus()

        ' The sampling ribbon panel is enabled only for the three stratified random sampling
        ' results.
        If GFName = "StraRandomNumeric" Or GFName = "SRSDate" Or GFName = "SRSCharacter" Then
            RibbonPanelSampling.Enabled = True
        End If
        Me.Text = ResultFormName & " Result"
        Try
            ' String.Contains is case-sensitive regardless of Option Compare. A column named
            ' "PercentageOfAmount" gets the header "%_Amount" and two-decimal formatting, so
            ' 12.3456 shows as 12.35. The empty Catch lets any formatting error pass without a
            ' message.
            For myi As Integer = 0 To DataGridView1.Columns.Count - 1
                If DataGridView1.Columns(myi).Name.Contains("PercentageOf") Then
                    DataGridView1.Columns(myi).HeaderText = DataGridView1.Columns(myi).Name.Replace("PercentageOf", "%_")
                    DataGridView1.Columns(myi).DefaultCellStyle.Format = "f2"

                End If

            Next
        Catch

        End Try

        EndProgressBar()
    End Sub
    ''' <summary>
    ''' Returns a DataSet in every path that does not throw; after an OleDbException it is empty and
    ''' ValidateQry is False. Exceptions of other types raised while filling propagate to the caller
    ''' after the Finally block disposes the objects.
    ''' </summary>
    Public Function FillDataset(cmd As String, cmdType As CommandType, Optional parameters As OleDbParameter() = Nothing) As DataSet

        Dim cn As OleDbConnection = Nothing
        Dim command As OleDbCommand = Nothing
        Dim da As OleDbDataAdapter = Nothing
        Dim ds As New DataSet
        ' In demo mode the query runs against a fixed Access database file. Otherwise it runs
        ' against the workbook path in s, where HDR=YES makes the first sheet row supply the
        ' column names used in the queries.
        If gREeCAATDemo = True Then
            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

        End If

        ' Open is outside the main Try, so a connection failure goes to the caller without setting
        ' ValidateQry; the connection is disposed first.
        Try
            cn.Open()
        Catch
            cn.Dispose()
            Throw
        End Try

        Try

            command = New OleDbCommand(cmd, cn)
            command.CommandType = cmdType
            ' Allows long-running analysis queries up to 300 seconds before the provider times
            ' out.
            command.CommandTimeout = 300
            AssignParameters(command, parameters)

            da = New OleDbDataAdapter(command)
            da.Fill(ds)

            command.Cancel()

            cn.Close()
            ValidateQry = True

        Catch msg As System.Data.OleDb.OleDbException
            ' Only OleDbException is caught, so this flag and message cover query errors; the
            ' caller relies on the flag to abandon display.
            ValidateQry = False
            cn.Close()
            MessageBox.Show("eCAAT has detected an error in the given criteria, please check", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)


        Finally
            ' The Finally block runs on both success and failure, releasing the connection,
            ' command and adapter in every path that passes the Open step.
            If (cn IsNot Nothing) Then
                cn.Dispose()
            End If
            If (command IsNot Nothing) Then
                command.Dispose()
            End If
            If (da IsNot Nothing) Then
                da.Dispose()
            End If
        End Try


        Return ds
    End Function
    ''' <summary>
    ''' OLE DB text commands bind parameters by position, so the array's order must match the
    ''' placeholders in the command text. A Nothing array means the command runs with no parameters.
    ''' </summary>
    Private Sub AssignParameters(cmd As OleDbCommand, cmdParameters As OleDbParameter())
        ' Do nothing if there are no parameters
        If (cmdParameters Is Nothing) Then
            Return
        End If

        For Each param As OleDbParameter In cmdParameters
            ' An OleDbParameter can belong to only one parameter collection, so passing parameters
            ' already added to another command makes this Add throw.
            cmd.Parameters.Add(param)
        Next param
    End Sub
#End Region
End Class
