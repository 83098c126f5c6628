' Stands in for Excel's object model (Microsoft.Office.Interop.Excel): the Xl enumerations the add-in names,
' with Excel's documented constant values, plus the two Office.Core enums the ribbon and charts use.
Namespace Microsoft.Office.Interop.Excel
    Public Enum Constants
        xlAutomatic = -4105 : xlBoth = 1 : xlBottom = -4107 : xlCenter = -4108 : xlContext = -5002 : xlFirst = 0
        xlLast = 1 : xlLeft = -4131 : xlNone = -4142 : xlRight = -4152 : xlSolid = 1 : xlTop = -4160 : xlTopToBottom = 1
    End Enum
    Public Enum XlAutoFillType
        xlFillDefault = 0 : xlLinearTrend = 9 : xlGrowthTrend = 10
    End Enum
    Public Enum XlAutoFilterOperator
        xlAnd = 1 : xlOr = 2 : xlFilterValues = 7 : xlFilterCellColor = 8 : xlFilterFontColor = 9
    End Enum
    Public Enum XlBorderWeight
        xlHairline = 1 : xlThin = 2 : xlMedium = -4138 : xlThick = 4
    End Enum
    Public Enum XlBordersIndex
        xlDiagonalDown = 5 : xlDiagonalUp = 6 : xlEdgeLeft = 7 : xlEdgeTop = 8 : xlEdgeBottom = 9 : xlEdgeRight = 10
        xlInsideVertical = 11 : xlInsideHorizontal = 12
    End Enum
    Public Enum XlBuiltInDialog
        xlDialogTextToColumns = 422
    End Enum
    Public Enum XlCalculation
        xlCalculationAutomatic = -4105 : xlCalculationManual = -4135
    End Enum
    Public Enum XlCellType
        xlCellTypeConstants = 2 : xlCellTypeBlanks = 4 : xlCellTypeLastCell = 11 : xlCellTypeVisible = 12
        xlCellTypeFormulas = -4123 : xlCellTypeComments = -4144
    End Enum
    Public Enum XlChartType
        xlArea = 1 : xlLine = 4 : xlPie = 5 : xlBubble = 15 : xlColumnClustered = 51 : xlColumnStacked = 52
        xlColumnStacked100 = 53 : xl3DColumnClustered = 54 : xl3DColumnStacked = 55 : xl3DColumnStacked100 = 56
        xlBarClustered = 57 : xlBarStacked = 58 : xlBarStacked100 = 59 : xl3DBarClustered = 60 : xl3DBarStacked = 61
        xl3DBarStacked100 = 62 : xlLineStacked = 63 : xlLineStacked100 = 64 : xlLineMarkers = 65
        xlLineMarkersStacked = 66 : xlLineMarkersStacked100 = 67 : xlPieOfPie = 68 : xlPieExploded = 69
        xl3DPieExploded = 70 : xlBarOfPie = 71 : xlXYScatterSmooth = 72 : xlXYScatterSmoothNoMarkers = 73
        xlXYScatterLines = 74 : xlXYScatterLinesNoMarkers = 75 : xlAreaStacked = 76 : xlAreaStacked100 = 77
        xl3DAreaStacked = 78 : xl3DAreaStacked100 = 79 : xlDoughnutExploded = 80 : xlRadarMarkers = 81
        xlRadarFilled = 82 : xlBubble3DEffect = 87 : xlCylinderColClustered = 92 : xlCylinderColStacked = 93
        xlCylinderColStacked100 = 94 : xlCylinderBarClustered = 95 : xlCylinderBarStacked = 96
        xlCylinderBarStacked100 = 97 : xlCylinderCol = 98 : xlConeColClustered = 99 : xlConeColStacked = 100
        xlConeColStacked100 = 101 : xlConeBarClustered = 102 : xlConeBarStacked = 103 : xlConeBarStacked100 = 104
        xlConeCol = 105 : xlPyramidColClustered = 106 : xlPyramidColStacked = 107 : xlPyramidColStacked100 = 108
        xlPyramidBarClustered = 109 : xlPyramidBarStacked = 110 : xlPyramidBarStacked100 = 111 : xlPyramidCol = 112
        xl3DArea = -4098 : xl3DColumn = -4100 : xl3DLine = -4101 : xl3DPie = -4102 : xlDoughnut = -4120
        xlRadar = -4151 : xlXYScatter = -4169
    End Enum
    Public Enum XlColorIndex
        xlColorIndexAutomatic = -4105 : xlAutomatic = -4105 : xlColorIndexNone = -4142
    End Enum
    Public Enum XlConsolidationFunction
        xlAverage = -4106 : xlCount = -4112 : xlSum = -4157
    End Enum
    Public Enum XlCopyPictureFormat
        xlBitmap = 2 : xlPicture = -4147
    End Enum
    Public Enum XlCutCopyMode
        xlCopy = 1 : xlCut = 2
    End Enum
    Public Enum XlDeleteShiftDirection
        xlShiftToLeft = -4159 : xlShiftUp = -4162
    End Enum
    Public Enum XlDirection
        xlDown = -4121 : xlToLeft = -4159 : xlToRight = -4161 : xlUp = -4162
    End Enum
    Public Enum XlDupeUnique
        xlUnique = 0 : xlDuplicate = 1
    End Enum
    Public Enum XlErrorChecks
        xlTextDate = 2
    End Enum
    Public Enum XlFileFormat
        xlCSV = 6 : xlOpenXMLWorkbook = 51 : xlWorkbookDefault = 51 : xlOpenXMLWorkbookMacroEnabled = 52
        xlExcel8 = 56 : xlWorkbookNormal = -4143
    End Enum
    Public Enum XlFindLookIn
        xlFormulas = -4123 : xlComments = -4144 : xlValues = -4163
    End Enum
    Public Enum XlFixedFormatQuality
        xlQualityStandard = 0 : xlQualityMinimum = 1
    End Enum
    Public Enum XlFixedFormatType
        xlTypePDF = 0 : xlTypeXPS = 1
    End Enum
    Public Enum XlHAlign
        xlHAlignGeneral = 1 : xlHAlignCenter = -4108 : xlCenter = -4108 : xlHAlignLeft = -4131 : xlHAlignRight = -4152
    End Enum
    Public Enum XlInsertFormatOrigin
        xlFormatFromLeftOrAbove = 0 : xlFormatFromRightOrBelow = 1
    End Enum
    Public Enum XlInsertShiftDirection
        xlShiftDown = -4121 : xlShiftToRight = -4161
    End Enum
    Public Enum XlLineStyle
        xlContinuous = 1 : xlDouble = -4119 : xlLineStyleNone = -4142
    End Enum
    Public Enum XlLink
        xlExcelLinks = 1
    End Enum
    Public Enum XlLinkType
        xlLinkTypeExcelLinks = 1
    End Enum
    Public Enum XlLookAt
        xlWhole = 1 : xlPart = 2
    End Enum
    Public Enum XlMousePointer
        xlWait = 2 : xlDefault = -4143
    End Enum
    Public Enum XlPageBreak
        xlPageBreakNone = -4142
    End Enum
    Public Enum XlPasteSpecialOperation
        xlPasteSpecialOperationNone = -4142 : xlNone = -4142
    End Enum
    Public Enum XlPasteType
        xlPasteAllUsingSourceTheme = 13 : xlPasteAll = -4104 : xlPasteFormats = -4122 : xlPasteFormulas = -4123
        xlPasteValues = -4163
    End Enum
    Public Enum XlPattern
        xlPatternSolid = 1 : xlSolid = 1 : xlPatternAutomatic = -4105 : xlPatternNone = -4142
    End Enum
    Public Enum XlPictureAppearance
        xlScreen = 1 : xlPrinter = 2
    End Enum
    Public Enum XlPivotFieldOrientation
        xlHidden = 0 : xlRowField = 1 : xlColumnField = 2 : xlPageField = 3 : xlDataField = 4
    End Enum
    Public Enum XlPivotTableSourceType
        xlDatabase = 1
    End Enum
    Public Enum XlPivotTableVersionList
        xlPivotTableVersion14 = 4
    End Enum
    Public Enum XlReadingOrder
        xlContext = -5002
    End Enum
    Public Enum XlReferenceStyle
        xlA1 = 1 : xlR1C1 = -4150
    End Enum
    Public Enum XlSaveAsAccessMode
        xlNoChange = 1
    End Enum
    Public Enum XlSearchDirection
        xlNext = 1 : xlPrevious = 2
    End Enum
    Public Enum XlSearchOrder
        xlByRows = 1 : xlByColumns = 2
    End Enum
    Public Enum XlSheetType
        xlWorksheet = -4167
    End Enum
    Public Enum XlSheetVisibility
        xlSheetHidden = 0 : xlSheetVeryHidden = 2 : xlSheetVisible = -1
    End Enum
    Public Enum XlSortDataOption
        xlSortNormal = 0
    End Enum
    Public Enum XlSortMethod
        xlPinYin = 1
    End Enum
    Public Enum XlSortOn
        xlSortOnValues = 0
    End Enum
    Public Enum XlSortOrder
        xlAscending = 1 : xlDescending = 2
    End Enum
    Public Enum XlSparkType
        xlSparkLine = 1 : xlSparkColumn = 2 : xlSparkColumnStacked100 = 3
    End Enum
    Public Enum XlTextParsingType
        xlDelimited = 1 : xlFixedWidth = 2
    End Enum
    Public Enum XlTextQualifier
        xlTextQualifierDoubleQuote = 1 : xlTextQualifierNone = -4142
    End Enum
    Public Enum XlThemeColor
        xlThemeColorAccent1 = 5 : xlThemeColorAccent2 = 6
    End Enum
    Public Enum XlUnderlineStyle
        xlUnderlineStyleNone = -4142
    End Enum
    Public Enum XlVAlign
        xlVAlignBottom = -4107 : xlBottom = -4107 : xlVAlignCenter = -4108 : xlVAlignTop = -4160
    End Enum
    Public Enum XlWBATemplate
        xlWBATWorksheet = -4167
    End Enum
    Public Enum XlYesNoGuess
        xlGuess = 0 : xlYes = 1 : xlNo = 2
    End Enum
End Namespace

Namespace Microsoft.Office.Core
    Public Enum RibbonControlSize
        RibbonControlSizeRegular = 0 : RibbonControlSizeLarge = 1
    End Enum
    Public Enum MsoChartElementType
        msoElementChartTitleAboveChart = 2
    End Enum
    Public Enum MsoTriState
        msoFalse = 0 : msoTrue = -1
    End Enum
End Namespace
