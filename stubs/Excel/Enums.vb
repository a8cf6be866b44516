' Stand-in for the enums of Excel's object model (Microsoft.Office.Interop.Excel) and of
' Microsoft.Office.Core that the add-in names, with Excel's own numeric values.
Namespace Microsoft.Office.Core
    ''' <summary>
    ''' Only msoTrue and msoFalse are kept here; Office's MsoTriState also has msoCTrue,
    ''' msoTriStateToggle and msoTriStateMixed.
    ''' </summary>
    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
    End Enum
End Namespace

Namespace Microsoft.Office.Interop.Excel
    ''' <summary>
    ''' Excel's Constants enum has many more members; only these four are defined here, so other
    ''' values can be cast in but have no name.
    ''' </summary>
    Public Enum Constants
        xlSolid = 1
        xlCenter = -4108
        xlNone = -4142
        xlContext = -5002
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
        xlLineStyleNone = -4142
    End Enum

    Public Enum XlBorderWeight
        xlHairline = 1
        xlThin = 2
        xlMedium = -4138
    End Enum

    Public Enum XlBordersIndex
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
        xlInsideVertical = 11
        xlInsideHorizontal = 12
    End Enum

    Public Enum XlColorIndex
        xlColorIndexAutomatic = -4105
        xlColorIndexNone = -4142
    End Enum

    Public Enum XlSearchOrder
        xlByRows = 1
        xlByColumns = 2
    End Enum

    Public Enum XlSearchDirection
        xlNext = 1
        xlPrevious = 2
    End Enum

    Public Enum XlLookAt
        xlWhole = 1
        xlPart = 2
    End Enum

    Public Enum XlFindLookIn
        xlValues = -4163
        xlFormulas = -4123
    End Enum

    Public Enum XlDirection
        xlDown = -4121
        xlToLeft = -4159
        xlToRight = -4161
        xlUp = -4162
    End Enum

    Public Enum XlYesNoGuess
        xlGuess = 0
        xlYes = 1
        xlNo = 2
    End Enum

    Public Enum XlReferenceStyle
        xlA1 = 1
        xlR1C1 = -4150
    End Enum

    Public Enum XlListObjectSourceType
        xlSrcRange = 1
    End Enum

    Public Enum XlCellType
        xlCellTypeConstants = 2
        xlCellTypeFormulas = -4123
    End Enum

    Public Enum XlSpecialCellsValue
        xlNumbers = 1
        xlTextValues = 2
        xlLogical = 4
        xlErrors = 16
    End Enum

    Public Enum XlSheetVisibility
        xlSheetVisible = -1
        xlSheetHidden = 0
        xlSheetVeryHidden = 2
    End Enum

    Public Enum XlHAlign
        xlHAlignGeneral = 1
        xlHAlignCenter = -4108
        xlHAlignLeft = -4131
    End Enum

    Public Enum XlVAlign
        xlVAlignCenter = -4108
        xlVAlignBottom = -4107
    End Enum

    Public Enum XlCalculation
        xlCalculationAutomatic = -4105
        xlCalculationManual = -4135
    End Enum

    Public Enum XlTextParsingType
        xlDelimited = 1
    End Enum

    Public Enum XlPictureAppearance
        xlScreen = 1
    End Enum

    Public Enum XlCopyPictureFormat
        xlBitmap = 2
        xlPicture = -4147
    End Enum

    Public Enum XlPasteType
        xlPasteAll = -4104
        xlPasteFormats = -4122
        xlPasteValues = -4163
    End Enum

    Public Enum XlPasteSpecialOperation
        xlPasteSpecialOperationNone = -4142
    End Enum

    Public Enum XlConditionValueTypes
        xlConditionValueLowestValue = 1
        xlConditionValueHighestValue = 2
        xlConditionValuePercentile = 5
    End Enum

    Public Enum XlSortOrientation
        xlSortColumns = 1
    End Enum

    Public Enum XlSortOrder
        xlAscending = 1
        xlDescending = 2
    End Enum

    Public Enum XlFileFormat
        xlCSV = 6
        xlOpenXMLWorkbook = 51
    End Enum
End Namespace
