Imports NorriRia.Common
Imports TicTacTec.TA
Imports System.Math
Imports AddinExpress.XL
Imports System.Array
Imports ddfplus

Partial Public Class TechnicalIndicatorFunctions


    ''' <summary>
    ''' Columns 0 to 3 of the converted block are read as open, high, low and close. The result is
    ''' one flag per row, newest first, and it is shorter than the input by the lookback, not equal
    ''' in length. When UseDefaultValuesforTech is on, the _penetration argument has no effect.
    ''' </summary>
    Public Shared Function MatHold(Data As Object, _penetration As Double)
        'Math - Close for the day

        'Close higher than close of pervious Candle -Buy 
        'For the next 2 days the price have much small bodys (Criteria 1)

        'close lower than close of pervious candle -Buy 
        'For the next 2 days the price have much small bodys (Criteria 1)


        'The MatHold function returns an array of integers of length equal to the length of the Data input data that includes values representing the detection of a “Mat Hold” candlestick pattern.

        'The Mat Hold Pattern is detected when the following conditions are met:

        '•	The first session is a long white-bodied candlestick, indicating a strong bullish trend.
        '•	The second session opens with a gap above the high of the previous session, indicating buying pressure.
        '•       The third (and fourth, fifth) sessions are small-bodied, indicating consolidation or indecision in the market.
        '•	The third (and fourth, fifth) session low doesn’t go below the low of the first session, indicating support from buyers.
        '•       The last session is a long white-bodied candlestick that is higher than the first, indicating a continuation of the bullish trend.

        'This pattern is typically used by traders to identify potential continuation or reversal of an existing trend.

        'The CdlMatHoldLookback function is then used to determine the lookback period for the Mat Hold pattern detection.The CdlMatHold method is called with the penetration level parameter set to the provided _penetration value or the default value of 0.5 if the UseDefaultValuesforTech setting is set to true. The detection of the Mat Hold pattern is stored in the int array outInteger. The function then reverses the values in the outInteger array and returns it as the result.Note that the function uses the TA.Library.Core wrapper around a TA-Lib library to calculate the pattern detection.


        Dim res As TicTacTec.TA.Library.Core.RetCode
        Dim inOpen() As Double
        Dim inHigh() As Double
        Dim inLow() As Double
        Dim inClose() As Double
        Dim penetration As Double
        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        Dim outInteger() As Integer

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        ' A separate one-dimensional array is built for each price field because the library takes
        ' one array per field. GetUpperBound(0) is the last row index, so each array gets one slot
        ' per row.
        Dim tempOpen(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempOpen(Q) = ohlc(Q, 0)
        Next
        inOpen = tempOpen

        Dim tempHigh(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempHigh(Q) = ohlc(Q, 1)
        Next
        inHigh = tempHigh

        Dim tempLow(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempLow(Q) = ohlc(Q, 2)
        Next
        inLow = tempLow

        Dim tempClose(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempClose(Q) = ohlc(Q, 3)
        Next
        inClose = tempClose

        'Reverse Array (End of Array is Beg)
        Array.Reverse(inClose)
        ' Each in-array is the same array object as its temp array, so this reverses that data in
        ' place. All four fields must be reversed together, or prices from different days end up
        ' on the same index.
        Array.Reverse(inOpen)
        Array.Reverse(inHigh)
        Array.Reverse(inLow)

        ' When the setting is on, the caller's value is replaced by 0.5. The same sheet formula
        ' can therefore return different flags depending on the setting.
        If My.Settings.UseDefaultValuesforTech Then
            penetration = 0.5
        Else
            penetration = _penetration
        End If


        ' This line must come after the settings check, because the lookback is computed from the
        ' same penetration that CdlMatHold receives. The array holds rows minus lookback flags.
        ' With 20 rows and a lookback of 4, UBound is 19, so the bound is 15 and there are 16
        ' flags. With exactly lookback rows the bound is -1 and the array is empty. With fewer
        ' rows the length would be negative, so the allocation throws before the library is
        ' called.
        ReDim outInteger(Microsoft.VisualBasic.UBound(ohlc) - TicTacTec.TA.Library.Core.CdlMatHoldLookback(penetration))

        ' Passing startIdx 0 and endIdx at the last row asks for every row that can be computed.
        ' outBegIdx and outNBElement are not read because the array was already sized to rows
        ' minus lookback. The return code is kept but never read, so the function returns whatever
        ' the library left in the array, which is zeros from ReDim for any slot it did not write.
        res = TicTacTec.TA.Library.Core.CdlMatHold(startIdx:=0,
                             endIdx:=UBound(ohlc, 1),
                             inOpen:=inOpen,
                             inHigh:=inHigh,
                             inLow:=inLow,
                             inClose:=inClose,
                             optInPenetration:=penetration,
                             outBegIdx:=outBegIdx,
                             outNBElement:=outNBElement,
                             outInteger:=outInteger)


        ' The library fills the array from the oldest row that has a full lookback up to the
        ' newest row. Reversing puts the newest row at index 0, so result index k lines up with
        ' row k of the converted block. The oldest lookback rows get no entry.
        Array.Reverse(outInteger)


        Return outInteger

    End Function


    Public Shared Function TRANGE(Data As Object)
        'The True Range (TR) takes the largest value of the following:
        '   •	Current High less the current Low.
        '   •	Absolute value of the current High less the previous Close.
        '   •	Absolute value of the current Low less the previous Close.
        'Average True Range (ATR) = ((ATR1) * 13 + TR) / 14
        'Note: ATR1 is the ATR from the previous period.
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        Dim inHigh() As Double
        Dim inLow() As Double
        Dim inClose() As Double
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        ' TRANGE, NATR and ATR read columns 0, 1 and 2 as high, low and close, and they never read
        ' an open column. This differs from the candle functions, which read high from column 1
        ' and close from column 3, so Data must be laid out to suit the function called.
        Dim tempHigh(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempHigh(Q) = ohlc(Q, 0)
        Next
        inHigh = tempHigh
        Dim tempLow(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempLow(Q) = ohlc(Q, 1)
        Next
        inLow = tempLow
        Dim tempClose(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempClose(Q) = ohlc(Q, 2)
        Next
        inClose = tempClose
        'Reverse Array (End of Array is Beg)
        Array.Reverse(inClose)
        Array.Reverse(inHigh)
        Array.Reverse(inLow)

        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        ' The oldest row has no earlier close to measure against, which is why the lookback is
        ' subtracted from the row count here.
        Dim outReal(Microsoft.VisualBasic.UBound(ohlc) - TicTacTec.TA.Library.Core.TrueRangeLookback()) As Double

        retCode = TicTacTec.TA.Library.Core.TrueRange(startIdx:=0,
                                                      endIdx:=UBound(ohlc, 1),
                                                      inHigh:=inHigh,
                                                      inLow:=inLow,
                                                      inClose:=inClose,
                                                      outBegIdx:=outBegIdx,
                                                      outNBElement:=outNBElement,
                                                      outReal:=outReal)
        ' After this reversal, element 0 is the true range of the newest row.
        Array.Reverse(outReal)

        Return outReal
    End Function


    ''' <summary>
    ''' NATR is the ATR divided by the close, times 100. An ATR of 5 on a close of 15 gives about
    ''' 33.3, while the same ATR on a close of 100 gives 5.
    ''' </summary>
    Public Shared Function NATR(Data As Object, days As Integer)
        'We track the NATR, since it recognizes that $5 movement in a $100 stock (5% movement) is much different than $5 movement in a $15 stock.
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        Dim inHigh() As Double
        Dim inLow() As Double
        Dim inClose() As Double
        Dim daysa As Integer

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempHigh(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempHigh(Q) = ohlc(Q, 0)
        Next
        inHigh = tempHigh

        Dim tempLow(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempLow(Q) = ohlc(Q, 1)
        Next
        inLow = tempLow

        Dim tempClose(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempClose(Q) = ohlc(Q, 2)
        Next
        inClose = tempClose


        'Reverse Array (End of Array is Beg)
        Array.Reverse(inClose)
        Array.Reverse(inHigh)
        Array.Reverse(inLow)


        ' When the setting is on, the days argument is replaced by 14. This must run before
        ' NatrLookback so that the array size and the period passed to Natr agree.
        If My.Settings.UseDefaultValuesforTech Then
            daysa = 14
        Else
            daysa = days
        End If

        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        ' With 20 rows and a lookback of 14, the bound is 5 and the array holds 6 values. Any row
        ' count smaller than the lookback throws here.
        Dim outReal(Microsoft.VisualBasic.UBound(ohlc) - TicTacTec.TA.Library.Core.NatrLookback(daysa)) As Double

        retCode = TicTacTec.TA.Library.Core.Natr(startIdx:=0,
                             endIdx:=UBound(ohlc, 1),
                             inHigh:=inHigh,
                             inLow:=inLow,
                             inClose:=inClose,
                             optInTimePeriod:=daysa,
                             outBegIdx:=outBegIdx,
                             outNBElement:=outNBElement,
                             outReal:=outReal)

        Array.Reverse(outReal)

        Return outReal
    End Function


    ''' <summary>
    ''' Worked example with n = 14: a previous ATR of 2.0 and a TR of 3.0 give (2.0 × 13 + 3.0) / 14
    ''' ≈ 2.07. Each value depends on the one before it, so results are computed on the oldest-first
    ''' arrays.
    ''' </summary>
    Public Shared Function ATR(Data As Object, days As Integer)
        'Average True Range (ATR): 
        'ATR = ((Previous ATR * (n-1)) + Current TR)/n, with n = Observation period
        'Using the ATR formula we can compare this security’s ATR to other securities.

        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        Dim inHigh() As Double
        Dim inLow() As Double
        Dim inClose() As Double
        Dim daysa As Integer

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempHigh(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempHigh(Q) = ohlc(Q, 0)
        Next
        inHigh = tempHigh

        Dim tempLow(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempLow(Q) = ohlc(Q, 1)
        Next
        inLow = tempLow

        Dim tempClose(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempClose(Q) = ohlc(Q, 2)
        Next
        inClose = tempClose


        'Reverse Array (End of Array is Beg)
        Array.Reverse(inClose)
        Array.Reverse(inHigh)
        Array.Reverse(inLow)


        ' When the setting is on, the days argument is replaced by 14. This must run before
        ' AtrLookback so that the array size and optInTimePeriod agree.
        If My.Settings.UseDefaultValuesforTech Then
            daysa = 14
        Else
            daysa = days
        End If

        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        ' The array holds rows minus lookback values, so a period close to the row count leaves
        ' only a few values, and a period larger than the row count throws.
        Dim outReal(Microsoft.VisualBasic.UBound(ohlc) - TicTacTec.TA.Library.Core.AtrLookback(daysa)) As Double

        retCode = TicTacTec.TA.Library.Core.Atr(startIdx:=0,
                             endIdx:=UBound(ohlc, 1),
                             inHigh:=inHigh,
                             inLow:=inLow,
                             inClose:=inClose,
                             optInTimePeriod:=daysa,
                             outBegIdx:=outBegIdx,
                             outNBElement:=outNBElement,
                             outReal:=outReal)

        Array.Reverse(outReal)

        Return outReal

    End Function

    ''' <summary>
    ''' This calls CdlXSideGap3Methods, which covers both the upside and the downside form of the
    ''' gap three methods pattern. The sign of the flag tells which side was found. The columns and
    ''' ordering follow MatHold, and there is no optional parameter or setting check.
    ''' </summary>
    Public Shared Function UpsideDownGap(Data As Object)
        'Candlestick pattern
        'Upside Gap Three Methods :Upside Gap Three Methods :Very rare in the US market
        'First is long Sell 
        'Second is smaller Sell "gap" of at Least Small red body's 
        'third is higher open and close (more than 50% of red) and closer to or within Second body - Sell
        '(Criteria 1)
        'Gap between first and second 
        ' Buy on next

        Dim outInteger() As Integer

        Dim res As TicTacTec.TA.Library.Core.RetCode
        Dim inOpen() As Double
        Dim inHigh() As Double
        Dim inLow() As Double
        Dim inClose() As Double

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempOpen(Q) = ohlc(Q, 0)
        Next
        inOpen = tempOpen

        Dim tempHigh(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempHigh(Q) = ohlc(Q, 1)
        Next
        inHigh = tempHigh

        Dim tempLow(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempLow(Q) = ohlc(Q, 2)
        Next
        inLow = tempLow

        Dim tempClose(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempClose(Q) = ohlc(Q, 3)
        Next
        inClose = tempClose

        'Reverse Array (End of Array is Beg)
        Array.Reverse(inClose)
        Array.Reverse(inOpen)
        Array.Reverse(inHigh)
        Array.Reverse(inLow)

        ReDim outInteger(Microsoft.VisualBasic.UBound(ohlc) - TicTacTec.TA.Library.Core.CdlXSideGap3MethodsLookback)

        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        res = TicTacTec.TA.Library.Core.CdlXSideGap3Methods(startIdx:=0,
                             endIdx:=UBound(ohlc, 1),
                             inOpen:=inOpen,
                             inHigh:=inHigh,
                             inLow:=inLow,
                             inClose:=inClose,
                             outBegIdx:=outBegIdx,
                             outNBElement:=outNBElement,
                             outInteger:=outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function

    ''' <summary>
    ''' The steps are the same as MatHold, but there is no penetration argument and
    ''' UseDefaultValuesforTech is not read.
    ''' </summary>
    Public Shared Function UpsideGap2Crows(Data As Object)
        'Candlestick pattern 
        'Steller explination for Upside Gap 2 Cross http://www.ta-lib.org/hdr_dw.html 



        Dim outInteger() As Integer

        Dim res As TicTacTec.TA.Library.Core.RetCode
        Dim inOpen() As Double
        Dim inHigh() As Double
        Dim inLow() As Double
        Dim inClose() As Double

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempOpen(Q) = ohlc(Q, 0)
        Next
        inOpen = tempOpen

        Dim tempHigh(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempHigh(Q) = ohlc(Q, 1)
        Next
        inHigh = tempHigh

        Dim tempLow(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempLow(Q) = ohlc(Q, 2)
        Next
        inLow = tempLow

        Dim tempClose(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempClose(Q) = ohlc(Q, 3)
        Next
        inClose = tempClose

        'Reverse Array (End of Array is Beg)
        Array.Reverse(inClose)
        Array.Reverse(inOpen)
        Array.Reverse(inHigh)
        Array.Reverse(inLow)

        ' The lookback is called without arguments, so the result length depends only on the row
        ' count.
        ReDim outInteger(Microsoft.VisualBasic.UBound(ohlc) - TicTacTec.TA.Library.Core.CdlUpsideGap2CrowsLookback)

        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        res = TicTacTec.TA.Library.Core.CdlUpsideGap2Crows(startIdx:=0,
                             endIdx:=UBound(ohlc, 1),
                             inOpen:=inOpen,
                             inHigh:=inHigh,
                             inLow:=inLow,
                             inClose:=inClose,
                             outBegIdx:=outBegIdx,
                             outNBElement:=outNBElement,
                             outInteger:=outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function

    ''' <summary>
    ''' The steps are the same as MatHold, but there is no optional parameter. The result is one
    ''' flag per row except the oldest lookback rows, newest first.
    ''' </summary>
    Public Shared Function StalledPattern(Data As Object)
        'Candlestick pattern
        'Correct Candlestick Pattern - Used on Buy
        'Price goes up for a couple of days, then stops on the 3rd day.

        Dim outInteger() As Integer

        Dim res As TicTacTec.TA.Library.Core.RetCode
        Dim inOpen() As Double
        Dim inHigh() As Double
        Dim inLow() As Double
        Dim inClose() As Double

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempOpen(Q) = ohlc(Q, 0)
        Next
        inOpen = tempOpen

        Dim tempHigh(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempHigh(Q) = ohlc(Q, 1)
        Next
        inHigh = tempHigh

        Dim tempLow(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempLow(Q) = ohlc(Q, 2)
        Next
        inLow = tempLow

        Dim tempClose(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempClose(Q) = ohlc(Q, 3)
        Next
        inClose = tempClose

        'Reverse Array (End of Array is Beg)
        Array.Reverse(inClose)
        Array.Reverse(inOpen)
        Array.Reverse(inHigh)
        Array.Reverse(inLow)

        ReDim outInteger(Microsoft.VisualBasic.UBound(ohlc) - TicTacTec.TA.Library.Core.CdlStalledPatternLookback)

        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        res = TicTacTec.TA.Library.Core.CdlStalledPattern(startIdx:=0,
                             endIdx:=UBound(ohlc, 1),
                             inOpen:=inOpen,
                             inHigh:=inHigh,
                             inLow:=inLow,
                             inClose:=inClose,
                             outBegIdx:=outBegIdx,
                             outNBElement:=outNBElement,
                             outInteger:=outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function

    ''' <summary>
    ''' The steps are the same as MatHold, but there is no optional parameter. The result is one
    ''' flag per row except the oldest lookback rows, newest first.
    ''' </summary>
    Public Shared Function Unique3River(Data As Object)
        'Candlestick pattern


        Dim outInteger() As Integer

        Dim res As TicTacTec.TA.Library.Core.RetCode
        Dim inOpen() As Double
        Dim inHigh() As Double
        Dim inLow() As Double
        Dim inClose() As Double

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempOpen(Q) = ohlc(Q, 0)
        Next
        inOpen = tempOpen

        Dim tempHigh(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempHigh(Q) = ohlc(Q, 1)
        Next
        inHigh = tempHigh

        Dim tempLow(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempLow(Q) = ohlc(Q, 2)
        Next
        inLow = tempLow

        Dim tempClose(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempClose(Q) = ohlc(Q, 3)
        Next
        inClose = tempClose

        'Reverse Array (End of Array is Beg)
        Array.Reverse(inClose)
        Array.Reverse(inOpen)
        Array.Reverse(inHigh)
        Array.Reverse(inLow)

        ReDim outInteger(Microsoft.VisualBasic.UBound(ohlc) - TicTacTec.TA.Library.Core.CdlUnique3RiverLookback)

        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        res = TicTacTec.TA.Library.Core.CdlUnique3River(startIdx:=0,
                             endIdx:=UBound(ohlc, 1),
                             inOpen:=inOpen,
                             inHigh:=inHigh,
                             inLow:=inLow,
                             inClose:=inClose,
                             outBegIdx:=outBegIdx,
                             outNBElement:=outNBElement,
                             outInteger:=outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function

    ''' <summary>
    ''' The steps are the same as MatHold, but there is no optional parameter. Input rows must still
    ''' run newest first, because they are reversed before the call.
    ''' </summary>
    Public Shared Function Tristar(Data As Object)
        'Candlestick pattern
        '3 stars Steller explination http://www.ta-lib.org/hdr_dw.html 


        Dim outInteger() As Integer

        Dim res As TicTacTec.TA.Library.Core.RetCode
        Dim inOpen() As Double
        Dim inHigh() As Double
        Dim inLow() As Double
        Dim inClose() As Double

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempOpen(Q) = ohlc(Q, 0)
        Next
        inOpen = tempOpen

        Dim tempHigh(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempHigh(Q) = ohlc(Q, 1)
        Next
        inHigh = tempHigh

        Dim tempLow(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempLow(Q) = ohlc(Q, 2)
        Next
        inLow = tempLow

        Dim tempClose(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempClose(Q) = ohlc(Q, 3)
        Next
        inClose = tempClose

        'Reverse Array (End of Array is Beg)
        Array.Reverse(inClose)
        Array.Reverse(inOpen)
        Array.Reverse(inHigh)
        Array.Reverse(inLow)

        ReDim outInteger(Microsoft.VisualBasic.UBound(ohlc) - TicTacTec.TA.Library.Core.CdlTristarLookback)

        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        res = TicTacTec.TA.Library.Core.CdlTristar(startIdx:=0,
                             endIdx:=UBound(ohlc, 1),
                             inOpen:=inOpen,
                             inHigh:=inHigh,
                             inLow:=inLow,
                             inClose:=inClose,
                             outBegIdx:=outBegIdx,
                             outNBElement:=outNBElement,
                             outInteger:=outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function

    ''' <summary>
    ''' The steps are the same as MatHold, but there is no optional parameter. A zero in the result
    ''' means no pattern was found on that row.
    ''' </summary>
    Public Shared Function Thursting(Data As Object)
        'Candlestick pattern
        'The CDLTHRUSTING function returns a value representing the Thrusting pattern in the input data set, which is a useful tool for identifying potential trend reversals.
        'Negative values indicate a bearish Thrusting pattern, while positive values indicate a bullish Thrusting pattern.


        Dim outInteger() As Integer

        Dim res As TicTacTec.TA.Library.Core.RetCode
        Dim inOpen() As Double
        Dim inHigh() As Double
        Dim inLow() As Double
        Dim inClose() As Double

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempOpen(Q) = ohlc(Q, 0)
        Next
        inOpen = tempOpen

        Dim tempHigh(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempHigh(Q) = ohlc(Q, 1)
        Next
        inHigh = tempHigh

        Dim tempLow(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempLow(Q) = ohlc(Q, 2)
        Next
        inLow = tempLow

        Dim tempClose(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempClose(Q) = ohlc(Q, 3)
        Next
        inClose = tempClose

        'Reverse Array (End of Array is Beg)
        Array.Reverse(inClose)
        Array.Reverse(inOpen)
        Array.Reverse(inHigh)
        Array.Reverse(inLow)

        ReDim outInteger(Microsoft.VisualBasic.UBound(ohlc) - TicTacTec.TA.Library.Core.CdlThrustingLookback)

        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        res = TicTacTec.TA.Library.Core.CdlThrusting(startIdx:=0,
                             endIdx:=UBound(ohlc, 1),
                             inOpen:=inOpen,
                             inHigh:=inHigh,
                             inLow:=inLow,
                             inClose:=inClose,
                             outBegIdx:=outBegIdx,
                             outNBElement:=outNBElement,
                             outInteger:=outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function

    ''' <summary>
    ''' The steps are the same as MatHold, but there is no optional parameter. The result is shorter
    ''' than Data by CdlTasukiGapLookback rows.
    ''' </summary>
    Public Shared Function TasukiGap(Data As Object)
        'The CDLTASUKIGAP function returns a value representing the Tasuki Gap pattern in the input data set, which is a useful tool for identifying potential trend continuations.
        'Negative values indicate a bearish Tasuki Gap pattern, while positive values indicate a bullish Tasuki Gap pattern. The value 0 indicates that no Tasuki Gap pattern is detected

        Dim outInteger() As Integer

        Dim res As TicTacTec.TA.Library.Core.RetCode
        Dim inOpen() As Double
        Dim inHigh() As Double
        Dim inLow() As Double
        Dim inClose() As Double

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempOpen(Q) = ohlc(Q, 0)
        Next
        inOpen = tempOpen

        Dim tempHigh(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempHigh(Q) = ohlc(Q, 1)
        Next
        inHigh = tempHigh

        Dim tempLow(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempLow(Q) = ohlc(Q, 2)
        Next
        inLow = tempLow

        Dim tempClose(ohlc.GetUpperBound(0)) As Double
        For Q As Integer = 0 To UBound(ohlc, 1)
            tempClose(Q) = ohlc(Q, 3)
        Next
        inClose = tempClose

        'Reverse Array (End of Array is Beg)
        Array.Reverse(inClose)
        Array.Reverse(inOpen)
        Array.Reverse(inHigh)
        Array.Reverse(inLow)

        ReDim outInteger(Microsoft.VisualBasic.UBound(ohlc) - TicTacTec.TA.Library.Core.CdlTasukiGapLookback)

        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        res = TicTacTec.TA.Library.Core.CdlTasukiGap(startIdx:=0,
                             endIdx:=UBound(ohlc, 1),
                             inOpen:=inOpen,
                             inHigh:=inHigh,
                             inLow:=inLow,
                             inClose:=inClose,
                             outBegIdx:=outBegIdx,
                             outNBElement:=outNBElement,
                             outInteger:=outInteger)


        Array.Reverse(outInteger)

        Return outInteger

    End Function


End Class
