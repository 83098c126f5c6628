' Keeps running per-feature counters and copies a DataTable onto the active Excel sheet.
' CountValue maps a feature name to one shared counter, increments it and returns the new value,
' so each call for the same name yields the next number in its sequence. NewSheetFromDataTable
' relies on ConvertToRecordset to turn the DataTable into an in-memory ADO Recordset. It then
' writes the field names as a header row and pastes the records below them with Excel's
' CopyFromRecordset. Option Compare Text makes the string matching in CountValue case-insensitive.
Option Compare Text
Imports System
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports System.Data
Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Increments the shared counter tied to FunName and returns its new value, so the first call
    ''' for a name returns 1 if that counter starts at 0. Counters persist for the life of the
    ''' class, not per sheet or workbook. A name that matches no Case leaves the Select without a
    ''' Return, and the Integer function then yields 0.
    ''' </summary>
    Public Shared Function CountValue(ByVal FunName As String) As Integer
        ' Because of Option Compare Text, "sdate" and "SDATE" both reach the "SDate" branch.
        Select Case FunName
            Case "Range_To_PDF"
                RCount = RCount + 1
                Return RCount
            Case "WorkSheetToImage"
                WCount = WCount + 1
                Return WCount
            Case "SoundEx"
                SCount = SCount + 1
                Return SCount
            Case "Changes"
                HCCount = HCCount + 1
                Return HCCount
            Case "SNumeric"
                SNCount = SNCount + 1
                Return SNCount
            Case "SCharacter"
                SCCount = SCCount + 1
                Return SCCount
            Case "SDate"
                SDCount = SDCount + 1
                Return SDCount
            Case "SKeyfield"
                SKCount = SKCount + 1
                Return SKCount
            Case "Classify"
                CCount = CCount + 1
                Return CCount
            Case "Ageing"
                ACount = ACount + 1
                Return ACount
            Case "MIS"
                MISCount = MISCount + 1
                Return MISCount
            Case "QuickSummarise"
                QSCount = QSCount + 1
                Return QSCount
            Case "KeySummarise"
                KSCount = KSCount + 1
                Return KSCount
            Case "Count"
                count = count + 1
                Return (count)
            Case "Total"
                total = total + 1
                Return total
            Case "CumulativeTotal"
                CumTotal = CumTotal + 1
                Return CumTotal
            Case "Outliers"
                Outliers = Outliers + 1
                Return (Outliers)
            Case "DupIdentification"
                DICount = DICount + 1
                Return (DICount)
            Case "UniqueIdentification"
                UICount = UICount + 1
                Return (UICount)
            Case "RemoveDuplicates"
                RDCount = RDCount + 1
                Return (RDCount)
            Case "SummarizeDuplicatesSingle"
                SUMDCount = SUMDCount + 1
                Return (SUMDCount)
            Case "DupNDupIdentification"
                DNDICount = DNDICount + 1
                Return (DNDICount)
            Case "DupNDupUniqueIdentification"
                DNDUCount = DNDUCount + 1
                Return (DNDUCount)
            Case "SummariseDuplicates"
                SUMDupCount = SUMDupCount + 1
                Return (SUMDupCount)
            Case "DSummarizeDuplicatesSingle"
                DSummarizeDuplicatesSingle = DSummarizeDuplicatesSingle + 1
                Return (DSummarizeDuplicatesSingle)
            Case "DSummarizeDuplicates"
                DSummarizeDuplicates = DSummarizeDuplicates + 1
                Return (DSummarizeDuplicates)
            Case "NumGaps"
                NGapsCount = NGapsCount + 1
                Return NGapsCount
            Case "CharGaps"
                CGapCount = CGapCount + 1
                Return CGapCount
            Case "DateGaps"
                DGapsCount = DGapsCount + 1
                Return DGapsCount
            Case "Sequence"
                SeqCount = SeqCount + 1
                Return SeqCount
            Case "Periodicity"
                PerCount = PerCount + 1
                Return PerCount
            Case "DateDifference"
                DDCount = DDCount + 1
                Return DDCount
            Case "TopLastRecord"
                TLXCount = TLXCount + 1
                Return TLXCount
            Case "DTopLastX"
                DTopLastX = DTopLastX + 1
                Return DTopLastX
            ' JoinSheets and CompareNColumn both advance JCount, so their numbers share one
            ' sequence. For example, JoinSheets then CompareNColumn returns 1 then 2.
            Case "JoinSheets"
                JCount = JCount + 1
                Return JCount

            Case "CompareNColumn"
                JCount = JCount + 1
                Return JCount

            Case "RelationShipBuilder"
                RBCount = RBCount + 1
                Return RBCount
            Case "CompareFiles"
                CFCount = CFCount + 1
                Return CFCount
            Case "AppendFiles"
                AFCount = AFCount + 1
                Return AFCount
            Case "AuthenticationCheck"
                ACCount = ACCount + 1
                Return ACCount
            Case "RandomSampling"
                RSCount = RSCount + 1
                Return RSCount
            Case "SystematicSampling"
                SSCount = SSCount + 1
                Return SSCount
            Case "Sheet"
                CSheet = CSheet + 1
                Return CSheet
            Case "SplitColumn"
                SPColCount = SPColCount + 1
                Return SPColCount
            Case "CombineColumn"
                CCCount = CCCount + 1
                Return CCCount
            Case "QueryByFormula"
                QBFCount = QBFCount + 1
                Return QBFCount
            Case "SplitSheetByGroup"
                SSBGCount = SSBGCount + 1
                Return SSBGCount
            Case "Index"
                IndexCount = IndexCount + 1
                Return IndexCount
            Case "OutOfMask"
                OFMask = OFMask + 1
                Return OFMask
            Case "DC"
                DC = DC + 1
                Return DC
            Case "SN"
                SN = SN + 1
                Return SN
            Case "SC"
                SC = SC + 1
                Return SC
            Case "SD"
                SD = SD + 1
                Return SD
            Case "DAgeing"
                DA = DA + 1
                Return DA
            Case "DMIS"
                DMIS = DMIS + 1
                Return DMIS
            Case "DCount"
                DCount = DCount + 1
                Return DCount
            Case "DTotal"
                DTotal = DTotal + 1
                Return DTotal
            ' SumDC and SumQC both advance SUMQC, so calls to either name draw from the same
            ' sequence.
            Case "SumDC"
                SUMQC = SUMQC + 1
                Return SUMQC
            Case "SumKC"
                SumKC = SumKC + 1
                Return SumKC
            Case "SumQC"
                SUMQC = SUMQC + 1
                Return SUMQC
            Case "Benfords_FirstDigit"
                BenCount1 = BenCount1 + 1
                Return BenCount1
            Case "Benfords_SecondDigit"
                BenCount2 = BenCount2 + 1
                Return BenCount2
            Case "Benfords_ThirdDigit"
                BenCount3 = BenCount3 + 1
                Return BenCount3
            Case "Benfords_FourthDigit"
                BenCount4 = BenCount4 + 1
                Return BenCount4
            Case "Benfords_FirstTwoDigits"
                BenCountF2 = BenCountF2 + 1
                Return BenCountF2
            Case "Benfords_FirstThreeDigits"
                BenCountF3 = BenCountF3 + 1
                Return BenCountF3
            Case "StraRandomNumeric"
                StrRanNumeric = StrRanNumeric + 1
                Return StrRanNumeric
            Case "SRSDate"
                StrRanDate = StrRanDate + 1
                Return StrRanDate
            Case "SRSCharacter"
                StrRanChar = StrRanChar + 1
                Return StrRanChar
            Case "Index"
                IndexSheetCount = IndexSheetCount + 1
                Return IndexSheetCount
        End Select
    End Function
    ''' <summary>
    ''' Writes DT to the active sheet starting at A1 and returns 0. The tab colour is set first,
    ''' then row 1 gets the column names and row 2 onward gets the data.
    ''' </summary>
    Public Shared Function NewSheetFromDataTable(ByVal DT As DataTable)
        Dim rs As ADODB.Recordset
        Dim fields As Integer
        Dim i As Integer

        ' The conversion leaves the recordset positioned on its first record, or empty. This
        ' matters because CopyFromRecordset copies from the current record onward.
        rs = ConvertToRecordset(DT)
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        ' ADO fields are zero-based while worksheet cells are one-based. That is why cell column i
        ' takes the name of field i - 1.
        fields = rs.Fields.Count
        For i = 1 To fields
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = rs.Fields(i - 1).Name
        Next

        ' Takes the major version as the text before the first dot of Application.Version. For
        ' "16.0", InStr returns 3, Mid(version, 1, 2) gives "16", Val gives 16, and 16 > 8 so the
        ' records are pasted at A2. A version string with no dot makes InStr return 0 and the Mid
        ' length -1.
        If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", vbTextCompare) - 1)) > 8 Then
            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(rs)
        Else
        End If

        ' Autofit runs after both header and data are written, so widths reflect the full content.
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Return (0)
    End Function

    ''' <summary>
    ''' Builds a client-side, disconnected ADO Recordset with one field per DataTable column in the
    ''' same order, then copies every row into it. The DataTable is only read; the recordset holds
    ''' its own values.
    ''' </summary>
    Public Shared Function ConvertToRecordset(ByVal inTable As DataTable) As ADODB.Recordset
        ' Create a new ADO disconnected Recordset
        Dim result As New ADODB.Recordset With {.CursorLocation = ADODB.CursorLocationEnum.adUseClient}

        With result.Fields
            For Each col As System.Data.DataColumn In inTable.Columns
                ' Each field takes the column name and the ADO type that TranslateType returns for
                ' the column's .NET type. Its size comes from MaxLength, which DataColumn reports
                ' as -1 unless set. The field is marked nullable exactly when the column allows
                ' DBNull.
                .Append(col.ColumnName, TranslateType(col.DataType), col.MaxLength, If(col.AllowDBNull, ADODB.FieldAttributeEnum.adFldIsNullable, ADODB.FieldAttributeEnum.adFldUnspecified), Nothing)
            Next
        End With

        ' Passing Type.Missing for source and connection opens the recordset with no backing data.
        ' A static, optimistic-lock cursor is used so AddNew and field assignment are allowed.
        result.Open(Type.Missing, Type.Missing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, 0)

        For Each row As System.Data.DataRow In inTable.Rows
            result.AddNew()
            ' Values are copied by ordinal, so field i receives column i. This only lines up
            ' because the fields were appended in the table's column order.
            For i As Integer = 0 To inTable.Columns.Count - 1
                result.Fields(i).Value = row(i)
            Next

            ' Moves past the record just added so the next AddNew starts a fresh row.
            result.MoveNext()
        Next

        ' MoveFirst is skipped for an empty table, because ADO raises an error when moving on a
        ' recordset with no records. Otherwise the cursor is rewound so callers read from the
        ' first row.
        If inTable.Rows.Count > 0 Then
            result.MoveFirst()
        End If

        Return result
    End Function
End Class
