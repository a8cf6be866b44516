' Wraps TA-Lib candlestick pattern detectors so each can run on an open/high/low/close table.
' Every function follows the same path. TechnicalCommonMethods.OHLCDoubleData turns the input into
' a two-dimensional Double array, and columns 0 to 3 are copied into separate open, high, low and
' close vectors. The four vectors are reversed, and the matching Core function fills an Integer
' array sized from its lookback. That array is reversed again before it is returned, so output
' positions follow the input row order. No state is shared between calls; only EveningDojiStar
' also reads My.Settings.
Imports System.Linq
Imports NorriRia.Xl
Imports TicTacTec.TA.Library
Imports System.Math
Imports NorriRia.TechnicalCommonMethods
Imports MathNet.Numerics.Statistics
Imports NorriRia.Utilities

Partial Public Class TechnicalIndicatorFunctions
    ''' <summary>
    ''' Returns the Core.CdlHikkakeMod value for each row, in input row order, with no entries for
    ''' the last rows of the input that fall inside the lookback.
    ''' </summary>
    Public Shared Function HikakeMod(ByVal Data As Object) As Object
        ' High Price
        Dim tempDatHi() As Double
        ' Low Price
        Dim tempDatLow() As Double
        ' The Core call writes the first reversed index that received a value and the count
        ' written into these two variables, replacing their start values; nothing later in this
        ' function reads them.
        Dim outBeg As Integer = -10
        Dim outNBElement As Integer = -10
        Dim CloseData() As Double
        Dim sa() As Integer
        Dim OpenData() As Double
        Dim result As Core.RetCode
        ' Columns are read by position, so the array must have at least four columns in open,
        ' high, low, close order; a different column order would feed the wrong prices to TA-Lib.
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        ' opne Price
        OpenData = New Double(ohlc.GetUpperBound(0)) {}
        ' UBound(ohlc, 1) is the same upper bound as ohlc.GetUpperBound(0), so each loop fills
        ' every slot of its vector once.
        For i = 0 To UBound(ohlc, 1)
            OpenData(i) = ohlc(i, 0)
        Next
        ' High Price
        tempDatHi = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatHi(i) = ohlc(i, 1)
        Next
        ' Low Price
        tempDatLow = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatLow(i) = ohlc(i, 2)
        Next
        ' Close Price
        CloseData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            CloseData(i) = ohlc(i, 3)
        Next
        ' TA-Lib treats lower indexes as earlier bars, so the rows are fed in the opposite order
        ' from the input; all four vectors must be reversed together or a bar would mix prices
        ' from different rows.
        Array.Reverse(CloseData)
        Array.Reverse(OpenData)
        Array.Reverse(tempDatHi)
        Array.Reverse(tempDatLow)
        ' Sizes the buffer to exactly the count TA-Lib writes for the range 0 to UBound, which is
        ' the row count minus the lookback. For example, 10 rows with a lookback of 2 give an
        ' upper bound of 9 - 2 = 7, so 8 slots are filled for reversed indexes 2 through 9.
        ReDim sa(UBound(ohlc, 1) - Core.CdlHikkakeModLookback())
        ' Start index 0 and end index UBound request the whole series; the values land in sa
        ' starting at position 0.
        result = Core.CdlHikkakeMod(0, UBound(ohlc, 1), OpenData, tempDatHi, tempDatLow, CloseData, outBeg, outNBElement, sa)
        ' Restores input order. In the 10-row, lookback-2 example, input row 0 became reversed
        ' index 9, whose value sits in sa(7) and moves to sa(0). After that, sa(i) belongs to
        ' input row i, and rows 8 and 9 have no entry.
        Array.Reverse(sa)
        Return sa
    End Function
    ''' <summary>
    ''' Same pipeline as HikakeMod, but the detector and its lookback come from Core.CdlHikkake, so
    ''' the returned length is the row count minus that lookback.
    ''' </summary>
    Public Shared Function Hikake(ByVal Data As Object) As Object
        ' High Price
        Dim tempDatHi() As Double
        ' Low Price
        Dim tempDatLow() As Double
        Dim outBeg As Integer = -10
        Dim outNBElement As Integer = -10
        Dim CloseData() As Double
        Dim sa() As Integer
        Dim OpenData() As Double
        Dim result As Core.RetCode
        ' Each call builds fresh arrays from Data, so the caller's input object is only read,
        ' never reordered.
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        ' opne Price
        OpenData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            OpenData(i) = ohlc(i, 0)
        Next
        ' High Price
        tempDatHi = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatHi(i) = ohlc(i, 1)
        Next
        ' Low Price
        tempDatLow = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatLow(i) = ohlc(i, 2)
        Next
        ' Close Price
        CloseData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            CloseData(i) = ohlc(i, 3)
        Next
        ' The reversal must come before the Core call, and sa must be reversed after it; dropping
        ' either step would misalign sa(i) with input row i.
        Array.Reverse(CloseData)
        Array.Reverse(OpenData)
        Array.Reverse(tempDatHi)
        Array.Reverse(tempDatLow)
        ' If the row count equals the lookback, the upper bound becomes -1 and an empty array is
        ' returned.
        ReDim sa(UBound(ohlc, 1) - Core.CdlHikkakeLookback())
        ' Core.CdlHikkake reads the four vectors at the same indexes, so they must all have the
        ' same length, which the shared upper bound guarantees.
        result = Core.CdlHikkake(0, UBound(ohlc, 1), OpenData, tempDatHi, tempDatLow, CloseData, outBeg, outNBElement, sa)
        Array.Reverse(sa)
        Return sa
    End Function
    ''' <summary>
    ''' Runs Core.CdlHignWave over the table through the same reverse, detect and reverse-back
    ''' pipeline.
    ''' </summary>
    Public Shared Function HighWave(ByVal Data As Object) As Object
        ' High Price
        Dim tempDatHi() As Double
        ' Low Price
        Dim tempDatLow() As Double
        Dim outBeg As Integer = -10
        Dim outNBElement As Integer = -10
        Dim CloseData() As Double
        Dim sa() As Integer
        Dim OpenData() As Double
        Dim result As Core.RetCode
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        ' opne Price
        OpenData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            OpenData(i) = ohlc(i, 0)
        Next
        ' High Price
        tempDatHi = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatHi(i) = ohlc(i, 1)
        Next
        ' Low Price
        tempDatLow = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatLow(i) = ohlc(i, 2)
        Next
        ' Close Price
        CloseData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            CloseData(i) = ohlc(i, 3)
        Next
        Array.Reverse(CloseData)
        Array.Reverse(OpenData)
        Array.Reverse(tempDatHi)
        Array.Reverse(tempDatLow)
        ' The lookback comes from CdlHignWaveLookback, the same routine as the detector, so the
        ' buffer length matches the values written.
        ReDim sa(UBound(ohlc, 1) - Core.CdlHignWaveLookback())
        result = Core.CdlHignWave(0, UBound(ohlc, 1), OpenData, tempDatHi, tempDatLow, CloseData, outBeg, outNBElement, sa)
        ' sa(0) ends up matching the first input row, and the last lookback rows of the input get
        ' no value.
        Array.Reverse(sa)
        Return sa
    End Function
    ''' <summary>
    ''' Runs Core.CdlHarami and returns one integer per row that has enough later input rows to
    ''' cover the lookback.
    ''' </summary>
    Public Shared Function HaramiPattern(ByVal Data As Object) As Object
        ' High Price
        Dim tempDatHi() As Double
        ' Low Price
        Dim tempDatLow() As Double
        Dim outBeg As Integer = -10
        Dim outNBElement As Integer = -10
        Dim CloseData() As Double
        Dim sa() As Integer
        Dim OpenData() As Double
        Dim result As Core.RetCode
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        ' opne Price
        OpenData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            OpenData(i) = ohlc(i, 0)
        Next
        ' High Price
        tempDatHi = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatHi(i) = ohlc(i, 1)
        Next
        ' Low Price
        tempDatLow = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatLow(i) = ohlc(i, 2)
        Next
        ' Close Price
        CloseData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            CloseData(i) = ohlc(i, 3)
        Next
        Array.Reverse(CloseData)
        Array.Reverse(OpenData)
        Array.Reverse(tempDatHi)
        Array.Reverse(tempDatLow)
        ' The row count minus CdlHaramiLookback() is the exact number of outputs for the full
        ' range 0 to UBound.
        ReDim sa(UBound(ohlc, 1) - Core.CdlHaramiLookback())
        result = Core.CdlHarami(0, UBound(ohlc, 1), OpenData, tempDatHi, tempDatLow, CloseData, outBeg, outNBElement, sa)
        ' The reversal aligns outputs with input rows starting at position 0.
        Array.Reverse(sa)
        Return sa

    End Function
    ''' <summary>
    ''' Runs Core.CdlHangingMan through the shared pipeline; its only difference from its neighbours
    ''' is the Core pair it calls.
    ''' </summary>
    Public Shared Function HangingMan(ByVal Data As Object) As Object
        ' High Price
        Dim tempDatHi() As Double
        ' Low Price
        Dim tempDatLow() As Double
        Dim outBeg As Integer = -10
        Dim outNBElement As Integer = -10
        Dim CloseData() As Double
        Dim sa() As Integer
        Dim OpenData() As Double
        Dim result As Core.RetCode
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        ' opne Price
        OpenData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            OpenData(i) = ohlc(i, 0)
        Next
        ' High Price
        tempDatHi = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatHi(i) = ohlc(i, 1)
        Next
        ' Low Price
        tempDatLow = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatLow(i) = ohlc(i, 2)
        Next
        ' Close Price
        CloseData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            CloseData(i) = ohlc(i, 3)
        Next
        ' Open, high, low and close are reversed in step, so index k of each vector still
        ' describes one bar.
        Array.Reverse(CloseData)
        Array.Reverse(OpenData)
        Array.Reverse(tempDatHi)
        Array.Reverse(tempDatLow)
        ' The output is shorter than the input by CdlHangingManLookback(), which TA-Lib needs as
        ' prior bars before its first value.
        ReDim sa(UBound(ohlc, 1) - Core.CdlHangingManLookback())
        result = Core.CdlHangingMan(0, UBound(ohlc, 1), OpenData, tempDatHi, tempDatLow, CloseData, outBeg, outNBElement, sa)
        Array.Reverse(sa)
        Return sa

    End Function
    ''' <summary>
    ''' Runs Core.CdlHammer on the table and returns its per-row integers in input order.
    ''' </summary>
    Public Shared Function Hammer(ByVal Data As Object) As Object
        ' High Price
        Dim tempDatHi() As Double
        ' Low Price
        Dim tempDatLow() As Double
        Dim outBeg As Integer = -10
        Dim outNBElement As Integer = -10
        Dim CloseData() As Double
        Dim sa() As Integer
        Dim OpenData() As Double
        Dim result As Core.RetCode
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        ' opne Price
        OpenData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            OpenData(i) = ohlc(i, 0)
        Next
        ' High Price
        tempDatHi = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatHi(i) = ohlc(i, 1)
        Next
        ' Low Price
        tempDatLow = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatLow(i) = ohlc(i, 2)
        Next
        ' Close Price
        CloseData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            CloseData(i) = ohlc(i, 3)
        Next
        Array.Reverse(CloseData)
        Array.Reverse(OpenData)
        Array.Reverse(tempDatHi)
        Array.Reverse(tempDatLow)
        ' With 10 rows and a lookback of L, the buffer holds 10 - L values, covering input rows 0
        ' through 9 - L once reversed back.
        ReDim sa(UBound(ohlc, 1) - Core.CdlHammerLookback())
        result = Core.CdlHammer(0, UBound(ohlc, 1), OpenData, tempDatHi, tempDatLow, CloseData, outBeg, outNBElement, sa)
        Array.Reverse(sa)
        Return sa

    End Function

    ''' <summary>
    ''' Runs Core.CdlGravestoneDoji over the full table through the same pipeline.
    ''' </summary>
    Public Shared Function GraveStoneDoji(ByVal Data As Object) As Object
        ' High Price
        Dim tempDatHi() As Double
        ' Low Price
        Dim tempDatLow() As Double
        Dim outBeg As Integer = -10
        Dim outNBElement As Integer = -10
        Dim CloseData() As Double
        Dim sa() As Integer
        Dim OpenData() As Double
        Dim result As Core.RetCode
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        ' opne Price
        OpenData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            OpenData(i) = ohlc(i, 0)
        Next
        ' High Price
        tempDatHi = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatHi(i) = ohlc(i, 1)
        Next
        ' Low Price
        tempDatLow = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatLow(i) = ohlc(i, 2)
        Next
        ' Close Price
        CloseData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            CloseData(i) = ohlc(i, 3)
        Next
        Array.Reverse(CloseData)
        Array.Reverse(OpenData)
        Array.Reverse(tempDatHi)
        Array.Reverse(tempDatLow)
        ' The buffer is sized from CdlGravestoneDojiLookback so that it matches what
        ' CdlGravestoneDoji writes for start index 0.
        ReDim sa(UBound(ohlc, 1) - Core.CdlGravestoneDojiLookback())
        result = Core.CdlGravestoneDoji(0, UBound(ohlc, 1), OpenData, tempDatHi, tempDatLow, CloseData, outBeg, outNBElement, sa)
        Array.Reverse(sa)
        Return sa

    End Function
    ''' <summary>
    ''' Like the other wrappers, but it passes a penetration value to both the lookback and the
    ''' detector; the value comes from _penetration or from the settings default.
    ''' </summary>
    Public Shared Function EveningDojiStar(ByVal Data As Object, ByVal _penetration As Double) As Object
        ' High Price
        Dim tempDatHi() As Double
        ' Low Price
        Dim tempDatLow() As Double
        Dim outBeg As Integer = -10
        Dim outNBElement As Integer = -10
        Dim CloseData() As Double
        Dim sa() As Integer
        Dim OpenData() As Double
        ' This local holds the value actually used, so the settings check decides it once and the
        ' lookback and detector calls see the same number.
        Dim penetration As Double
        Dim result As Core.RetCode
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        ' opne Price
        OpenData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            OpenData(i) = ohlc(i, 0)
        Next
        ' High Price
        tempDatHi = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatHi(i) = ohlc(i, 1)
        Next
        ' Low Price
        tempDatLow = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatLow(i) = ohlc(i, 2)
        Next
        ' Close Price
        CloseData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            CloseData(i) = ohlc(i, 3)
        Next
        Array.Reverse(CloseData)
        Array.Reverse(OpenData)
        Array.Reverse(tempDatHi)
        Array.Reverse(tempDatLow)
        ' When UseDefaultValuesforTech is on, _penetration is ignored and 0.3 is used; otherwise
        ' the argument passes through unchanged.
        If My.Settings.UseDefaultValuesforTech = True Then
            penetration = 0.3
        Else
            penetration = _penetration
        End If
        ' The lookback is queried with the same penetration as the detector so the buffer length
        ' equals the number of values written.
        ReDim sa(UBound(ohlc, 1) - Core.CdlEveningDojiStarLookback(penetration))
        ' Penetration sits between the close vector and outBeg in the Core argument list; the
        ' prices must still be passed in open, high, low, close order.
        result = Core.CdlEveningDojiStar(0, UBound(ohlc, 1), OpenData, tempDatHi, tempDatLow, CloseData, penetration, outBeg, outNBElement, sa)
        Array.Reverse(sa)
        Return sa
    End Function
    ''' <summary>
    ''' The function is named UpSideLine, but it calls Core.CdlGapSideSideWhite and its lookback;
    ''' callers get that detector's output in input row order.
    ''' </summary>
    Public Shared Function UpSideLine(ByVal Data As Object) As Object
        ' High Price
        Dim tempDatHi() As Double
        ' Low Price
        Dim tempDatLow() As Double
        Dim outBeg As Integer = -10
        Dim outNBElement As Integer = -10
        Dim CloseData() As Double
        Dim sa() As Integer
        Dim OpenData() As Double
        Dim result As Core.RetCode
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        ' opne Price
        OpenData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            OpenData(i) = ohlc(i, 0)
        Next
        ' High Price
        tempDatHi = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatHi(i) = ohlc(i, 1)
        Next
        ' Low Price
        tempDatLow = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatLow(i) = ohlc(i, 2)
        Next
        ' Close Price
        CloseData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            CloseData(i) = ohlc(i, 3)
        Next
        Array.Reverse(CloseData)
        Array.Reverse(OpenData)
        Array.Reverse(tempDatHi)
        Array.Reverse(tempDatLow)
        ' The lookback comes from the same Core routine as the detector, keeping the buffer and
        ' the values written in step.
        ReDim sa(UBound(ohlc, 1) - Core.CdlGapSideSideWhiteLookback())
        result = Core.CdlGapSideSideWhite(0, UBound(ohlc, 1), OpenData, tempDatHi, tempDatLow, CloseData, outBeg, outNBElement, sa)
        Array.Reverse(sa)
        Return sa
    End Function
    ''' <summary>
    ''' Runs Core.CdlEngulfing through the shared pipeline and returns its per-row integers.
    ''' </summary>
    Public Shared Function EngulfingPattern(ByVal Data As Object) As Object
        ' High Price
        Dim tempDatHi() As Double
        ' Low Price
        Dim tempDatLow() As Double
        Dim outBeg As Integer = -10
        Dim outNBElement As Integer = -10
        Dim CloseData() As Double
        Dim sa() As Integer
        Dim OpenData() As Double
        Dim result As Core.RetCode
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        ' opne Price
        OpenData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            OpenData(i) = ohlc(i, 0)
        Next
        ' High Price
        tempDatHi = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatHi(i) = ohlc(i, 1)
        Next
        ' Low Price
        tempDatLow = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatLow(i) = ohlc(i, 2)
        Next
        ' Close Price
        CloseData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            CloseData(i) = ohlc(i, 3)
        Next
        Array.Reverse(CloseData)
        Array.Reverse(OpenData)
        Array.Reverse(tempDatHi)
        Array.Reverse(tempDatLow)
        ' The row count minus CdlEngulfingLookback() sets the length, so input rows beyond that
        ' count from the top get no entry after reversal.
        ReDim sa(UBound(ohlc, 1) - Core.CdlEngulfingLookback())
        result = Core.CdlEngulfing(0, UBound(ohlc, 1), OpenData, tempDatHi, tempDatLow, CloseData, outBeg, outNBElement, sa)
        Array.Reverse(sa)
        Return sa
    End Function
    ''' <summary>
    ''' Runs Core.CdlDragonflyDoji through the same pipeline as the functions above.
    ''' </summary>
    Public Shared Function DragonFlyDoji(ByVal Data As Object) As Object
        ' High Price
        Dim tempDatHi() As Double
        ' Low Price
        Dim tempDatLow() As Double
        Dim outBeg As Integer = -10
        Dim outNBElement As Integer = -10
        Dim CloseData() As Double
        Dim sa() As Integer
        Dim OpenData() As Double
        Dim result As Core.RetCode
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        ' opne Price
        OpenData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            OpenData(i) = ohlc(i, 0)
        Next
        ' High Price
        tempDatHi = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatHi(i) = ohlc(i, 1)
        Next
        ' Low Price
        tempDatLow = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            tempDatLow(i) = ohlc(i, 2)
        Next
        ' Close Price
        CloseData = New Double(ohlc.GetUpperBound(0)) {}
        For i = 0 To UBound(ohlc, 1)
            CloseData(i) = ohlc(i, 3)
        Next

        ' As in the other wrappers, only the reversed order reaches TA-Lib; the returned array is
        ' flipped back to match the input.
        Array.Reverse(CloseData)
        Array.Reverse(OpenData)
        Array.Reverse(tempDatHi)
        Array.Reverse(tempDatLow)
        ' The buffer holds the row count minus CdlDragonflyDojiLookback() slots, which is empty
        ' when the two are equal.
        ReDim sa(UBound(ohlc, 1) - Core.CdlDragonflyDojiLookback())
        result = Core.CdlDragonflyDoji(0, UBound(ohlc, 1), OpenData, tempDatHi, tempDatLow, CloseData, outBeg, outNBElement, sa)
        ' After this reversal, sa(i) pairs with input row i.
        Array.Reverse(sa)
        Return sa
    End Function
End Class
