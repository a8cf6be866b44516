' Computes two volatility indicators and several candlestick pattern signals with the TA-Lib Core
' routines, and returns each result as an array to the caller. Every function follows the same
' path. It reads the current OHLC block through OHLCDoubleData, splits columns 0 to 3 into Close,
' High, Low and Open arrays, and reverses them so the library sees the rows in the opposite order.
' It then calls the matching Core routine over the whole range and reverses the output so that it
' lines up again with the original row order. Option Strict Off allows the late-bound indexing of
' the untyped Array, the implicit conversion of the InputBox reply, and functions that declare no
' return type and so return Object.
Option Strict Off

Imports System.Linq.Expressions

Imports NorriRia.Xl
Imports TicTacTec.TA.Library
Imports System.Net.Http
Imports Newtonsoft.Json.Linq

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Returns the normalized average true range, sized to the rows for which the library can
    ''' produce a value once its lookback is met.
    ''' </summary>
    Public Function NATR()


        ' Each row is one bar. Column 0 is read as close, 1 as high, 2 as low and 3 as open, and
        ' every later step assumes this layout.
        Dim column2DOHLCV As Array = OHLCDoubleData(Nothing, False)

        ' Each series array has the same upper bound as the data, so index i in every series
        ' refers to the same bar.
        Dim Close(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Close(i) = column2DOHLCV(i, 0)
        Next


        Dim High(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            High(i) = column2DOHLCV(i, 1)
        Next

        Dim Low(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Low(i) = column2DOHLCV(i, 2)
        Next

        Dim Open(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Open(i) = column2DOHLCV(i, 3)
        Next

        ' The four series are reversed together so that they stay aligned bar for bar before the
        ' library walks them from index 0 upward.
        System.Array.Reverse(Open)

        System.Array.Reverse(Close)
        System.Array.Reverse(High)
        System.Array.Reverse(Low)

        Dim Time_Period As Integer
        ' With the default-values setting on, the period is fixed at 14 and no prompt appears.
        If My.Settings.UseDefaultValuesforTech Then
            Time_Period = 14
        Else
            ' The string reply is converted implicitly to Integer, so a reply that is not numeric
            ' makes the conversion fail before any calculation runs.
            Time_Period = InputBox("Time Period", , 14)
        End If


        Dim outNBElement As Integer
        Dim outBegIdx As Integer
        ' The library gives no output for the first lookback bars. For example, 100 rows give an
        ' upper bound of 99; with a lookback of 14 this becomes result(85), which holds 86 values,
        ' one for each bar that has a full window behind it.
        Dim result(UBound(column2DOHLCV) - Core.NatrLookback(Time_Period)) As Double
        ' The start index 0 and end index UBound cover every row. The library fills result from
        ' index 0 and reports, through outBegIdx, the input bar that the first value belongs to.
        Dim retCode As Core.RetCode = Core.Natr(0, UBound(column2DOHLCV), High, Low, Open, Time_Period, outBegIdx, outNBElement, result)
        ' A bad period, or any other status that is not Success, stops the function here, and the
        ' message carries the library's status name.
        If retCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retCode.ToString())


        ' Reversing the output undoes the earlier flip. The library's last value, which belongs to
        ' reversed index 99 (original row 0), moves to result(0), so the values line up with the
        ' original rows from the top, and the last lookback rows get no value.
        System.Array.Reverse(result)
        Return result

    End Function


    ''' <summary>
    ''' Returns the average true range in absolute price units. The data path and period handling
    ''' match NATR step for step.
    ''' </summary>
    Public Function ATR()


        Dim column2DOHLCV As Array = OHLCDoubleData(Nothing, False)

        Dim Close(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Close(i) = column2DOHLCV(i, 0)
        Next


        Dim High(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            High(i) = column2DOHLCV(i, 1)
        Next

        Dim Low(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Low(i) = column2DOHLCV(i, 2)
        Next

        Dim Open(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Open(i) = column2DOHLCV(i, 3)
        Next

        System.Array.Reverse(Open)

        System.Array.Reverse(Close)
        System.Array.Reverse(High)
        System.Array.Reverse(Low)

        Dim Time_Period As Integer
        If My.Settings.UseDefaultValuesforTech Then
            Time_Period = 14
        Else
            Time_Period = InputBox("Time Period", , 14)
        End If


        Dim outNBElement As Integer
        Dim outBegIdx As Integer
        ' The array is sized as in NATR, so for a 14-bar lookback over 100 rows the function
        ' returns 86 values.
        Dim result(UBound(column2DOHLCV) - Core.AtrLookback(Time_Period)) As Double
        Dim retCode As Core.RetCode = Core.Atr(0, UBound(column2DOHLCV), High, Low, Open, Time_Period, outBegIdx, outNBElement, result)
        If retCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retCode.ToString())


        System.Array.Reverse(result)
        Return result

    End Function


    ''' <summary>
    ''' Scans for the TA-Lib side-gap three-methods candle pattern and returns one integer signal
    ''' per bar that the library evaluates.
    ''' </summary>
    Public Function UpsideDownGap()


        Dim column2DOHLCV As Array = OHLCDoubleData(Nothing, False)

        Dim Close(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Close(i) = column2DOHLCV(i, 0)
        Next


        Dim High(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            High(i) = column2DOHLCV(i, 1)
        Next

        Dim Low(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Low(i) = column2DOHLCV(i, 2)
        Next

        Dim Open(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Open(i) = column2DOHLCV(i, 3)
        Next

        System.Array.Reverse(Open)

        System.Array.Reverse(Close)
        System.Array.Reverse(High)
        System.Array.Reverse(Low)


        Dim outNBElement As Integer
        Dim outBegIdx As Integer
        ' Candle pattern lookbacks take no parameters, so the result length depends only on the
        ' row count and the fixed lookback of the pattern.
        Dim result(UBound(column2DOHLCV) - Core.CdlXSideGap3MethodsLookback()) As Integer
        ' TA-Lib pattern routines write 0 where the pattern is absent and a signed value,
        ' typically ±100, where it is found, with the sign showing the bullish or bearish form.
        Dim retCode As Core.RetCode = Core.CdlXSideGap3Methods(0, UBound(column2DOHLCV), Close, High, Low, Open, outBegIdx, outNBElement, result)


        ' The same flip as in the indicator functions puts each signal back next to its original
        ' row.
        System.Array.Reverse(result)
        Return result

    End Function


    ''' <summary>
    ''' Detects the upside-gap two-crows pattern over all rows and returns one integer signal per
    ''' evaluated bar.
    ''' </summary>
    Public Function UpsideGap2Crows()


        Dim column2DOHLCV As Array = OHLCDoubleData(Nothing, False)

        Dim Close(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Close(i) = column2DOHLCV(i, 0)
        Next


        Dim High(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            High(i) = column2DOHLCV(i, 1)
        Next

        Dim Low(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Low(i) = column2DOHLCV(i, 2)
        Next

        Dim Open(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Open(i) = column2DOHLCV(i, 3)
        Next

        System.Array.Reverse(Open)

        System.Array.Reverse(Close)
        System.Array.Reverse(High)
        System.Array.Reverse(Low)


        Dim outNBElement As Integer
        Dim outBegIdx As Integer
        ' Close, High, Low and Open are all passed in the order Core expects for pattern routines,
        ' using the arrays reversed above.
        Dim result(UBound(column2DOHLCV) - Core.CdlUpsideGap2CrowsLookback()) As Integer
        Dim retCode As Core.RetCode = Core.CdlUpsideGap2Crows(0, UBound(column2DOHLCV), Close, High, Low, Open, outBegIdx, outNBElement, result)


        System.Array.Reverse(result)
        Return result

    End Function


    ''' <summary>
    ''' Detects the stalled (deliberation) pattern, a three-candle formation, and returns per-bar
    ''' signals in the original row order.
    ''' </summary>
    Public Function StalledPattern()


        Dim column2DOHLCV As Array = OHLCDoubleData(Nothing, False)

        Dim Close(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Close(i) = column2DOHLCV(i, 0)
        Next


        Dim High(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            High(i) = column2DOHLCV(i, 1)
        Next

        Dim Low(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Low(i) = column2DOHLCV(i, 2)
        Next

        Dim Open(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Open(i) = column2DOHLCV(i, 3)
        Next

        System.Array.Reverse(Open)

        System.Array.Reverse(Close)
        System.Array.Reverse(High)
        System.Array.Reverse(Low)


        Dim outNBElement As Integer
        Dim outBegIdx As Integer
        ' If the data has no more rows than the lookback, the computed upper bound is negative and
        ' no usable output array results.
        Dim result(UBound(column2DOHLCV) - Core.CdlStalledPatternLookback()) As Integer
        Dim retCode As Core.RetCode = Core.CdlStalledPattern(0, UBound(column2DOHLCV), Close, High, Low, Open, outBegIdx, outNBElement, result)


        System.Array.Reverse(result)
        Return result

    End Function


    ''' <summary>
    ''' Detects the unique three-river pattern and returns one integer signal per bar after the
    ''' lookback.
    ''' </summary>
    Public Function Unique3River()


        Dim column2DOHLCV As Array = OHLCDoubleData(Nothing, False)

        Dim Close(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Close(i) = column2DOHLCV(i, 0)
        Next


        Dim High(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            High(i) = column2DOHLCV(i, 1)
        Next

        Dim Low(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Low(i) = column2DOHLCV(i, 2)
        Next

        Dim Open(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Open(i) = column2DOHLCV(i, 3)
        Next

        System.Array.Reverse(Open)

        System.Array.Reverse(Close)
        System.Array.Reverse(High)
        System.Array.Reverse(Low)


        Dim outNBElement As Integer
        Dim outBegIdx As Integer
        ' The lookback call and the detection call must refer to the same pattern, or the array
        ' size will not match the number of values written.
        Dim result(UBound(column2DOHLCV) - Core.CdlUnique3RiverLookback()) As Integer
        Dim retCode As Core.RetCode = Core.CdlUnique3River(0, UBound(column2DOHLCV), Close, High, Low, Open, outBegIdx, outNBElement, result)


        System.Array.Reverse(result)
        Return result

    End Function


    ''' <summary>
    ''' Detects the tristar pattern, three doji-like candles in a row, and returns per-bar signals
    ''' in the original order.
    ''' </summary>
    Public Function Tristar()


        Dim column2DOHLCV As Array = OHLCDoubleData(Nothing, False)

        Dim Close(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Close(i) = column2DOHLCV(i, 0)
        Next


        Dim High(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            High(i) = column2DOHLCV(i, 1)
        Next

        Dim Low(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Low(i) = column2DOHLCV(i, 2)
        Next

        Dim Open(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Open(i) = column2DOHLCV(i, 3)
        Next

        System.Array.Reverse(Open)

        System.Array.Reverse(Close)
        System.Array.Reverse(High)
        System.Array.Reverse(Low)


        Dim outNBElement As Integer
        Dim outBegIdx As Integer
        ' Only bars at or beyond the lookback can complete the three-candle formation, and that is
        ' why the array is shortened by the lookback.
        Dim result(UBound(column2DOHLCV) - Core.CdlTristarLookback()) As Integer
        Dim retCode As Core.RetCode = Core.CdlTristar(0, UBound(column2DOHLCV), Close, High, Low, Open, outBegIdx, outNBElement, result)


        System.Array.Reverse(result)
        Return result

    End Function


    ''' <summary>
    ''' Detects the thrusting pattern through CdlThrusting and returns one integer signal per
    ''' evaluated bar.
    ''' </summary>
    Public Function Thursting()


        Dim column2DOHLCV As Array = OHLCDoubleData(Nothing, False)

        Dim Close(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Close(i) = column2DOHLCV(i, 0)
        Next


        Dim High(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            High(i) = column2DOHLCV(i, 1)
        Next

        Dim Low(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Low(i) = column2DOHLCV(i, 2)
        Next

        Dim Open(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Open(i) = column2DOHLCV(i, 3)
        Next

        System.Array.Reverse(Open)

        System.Array.Reverse(Close)
        System.Array.Reverse(High)
        System.Array.Reverse(Low)


        Dim outNBElement As Integer
        Dim outBegIdx As Integer
        ' The result length is the row count minus the thrusting lookback, and the result starts
        ' at the first bar with enough history.
        Dim result(UBound(column2DOHLCV) - Core.CdlThrustingLookback()) As Integer
        Dim retCode As Core.RetCode = Core.CdlThrusting(0, UBound(column2DOHLCV), Close, High, Low, Open, outBegIdx, outNBElement, result)


        System.Array.Reverse(result)
        Return result

    End Function


    ''' <summary>
    ''' Calls the tasuki gap routine, which checks for a gap followed by a candle that partly fills
    ''' it, and returns signals in the original row order.
    ''' </summary>
    Public Function TakuriGap()


        Dim column2DOHLCV As Array = OHLCDoubleData(Nothing, False)

        Dim Close(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Close(i) = column2DOHLCV(i, 0)
        Next


        Dim High(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            High(i) = column2DOHLCV(i, 1)
        Next

        Dim Low(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Low(i) = column2DOHLCV(i, 2)
        Next

        Dim Open(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Open(i) = column2DOHLCV(i, 3)
        Next

        System.Array.Reverse(Open)

        System.Array.Reverse(Close)
        System.Array.Reverse(High)
        System.Array.Reverse(Low)


        Dim outNBElement As Integer
        Dim outBegIdx As Integer
        ' The lookback and detection both use CdlTasukiGap, so the result array exactly fits the
        ' values the library writes.
        Dim result(UBound(column2DOHLCV) - Core.CdlTasukiGapLookback()) As Integer
        Dim retCode As Core.RetCode = Core.CdlTasukiGap(0, UBound(column2DOHLCV), Close, High, Low, Open, outBegIdx, outNBElement, result)


        System.Array.Reverse(result)
        Return result

    End Function


    ''' <summary>
    ''' Detects the takuri pattern, a dragonfly doji with a very long lower shadow, and returns one
    ''' integer signal per bar.
    ''' </summary>
    Public Function Takuri()


        Dim column2DOHLCV As Array = OHLCDoubleData(Nothing, False)

        Dim Close(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Close(i) = column2DOHLCV(i, 0)
        Next


        Dim High(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            High(i) = column2DOHLCV(i, 1)
        Next

        Dim Low(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Low(i) = column2DOHLCV(i, 2)
        Next

        Dim Open(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Open(i) = column2DOHLCV(i, 3)
        Next

        System.Array.Reverse(Open)

        System.Array.Reverse(Close)
        System.Array.Reverse(High)
        System.Array.Reverse(Low)


        Dim outNBElement As Integer
        Dim outBegIdx As Integer
        ' Single-candle patterns still have a lookback, because the library averages earlier
        ' candles to judge body and shadow sizes.
        Dim result(UBound(column2DOHLCV) - Core.CdlTakuriLookback()) As Integer
        Dim retCode As Core.RetCode = Core.CdlTakuri(0, UBound(column2DOHLCV), Close, High, Low, Open, outBegIdx, outNBElement, result)


        System.Array.Reverse(result)
        Return result

    End Function


    ''' <summary>
    ''' Detects spinning tops, candles with a small body and shadows longer than the body, and
    ''' returns per-bar signals.
    ''' </summary>
    Public Function SpinningTop()


        Dim column2DOHLCV As Array = OHLCDoubleData(Nothing, False)

        Dim Close(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Close(i) = column2DOHLCV(i, 0)
        Next


        Dim High(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            High(i) = column2DOHLCV(i, 1)
        Next

        Dim Low(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Low(i) = column2DOHLCV(i, 2)
        Next

        Dim Open(column2DOHLCV.GetUpperBound(0)) As Double
        For i = 0 To UBound(column2DOHLCV)
            Open(i) = column2DOHLCV(i, 3)
        Next

        System.Array.Reverse(Open)

        System.Array.Reverse(Close)
        System.Array.Reverse(High)
        System.Array.Reverse(Low)


        Dim outNBElement As Integer
        Dim outBegIdx As Integer
        ' The lookback here reflects the averaging period for body size, so the first rows after
        ' the reversal get no signal.
        Dim result(UBound(column2DOHLCV) - Core.CdlSpinningTopLookback()) As Integer
        Dim retCode As Core.RetCode = Core.CdlSpinningTop(0, UBound(column2DOHLCV), Close, High, Low, Open, outBegIdx, outNBElement, result)


        ' After this flip, result(0) belongs to original row 0, which matches the alignment of
        ' every other function in this class.
        System.Array.Reverse(result)
        Return result

    End Function

End Class
