' Computes technical indicators on the add-in's worksheet data by handing its series to the
' TicTacTec TA-Lib port. Each public function follows one path: it pulls a two-dimensional array
' from AnySeriesDoubleData, OHLCDoubleData or VolumeDoubleData, copies the needed columns into
' one-dimensional Double arrays and reverses them. It then takes its periods either from fixed
' defaults or from InputBox prompts, depending on My.Settings.UseDefaultValuesforTech, sizes the
' output from the library's lookback function and runs the calculation. The output is reversed
' back so its indexes line up with the input rows, and a non-success return code becomes an
' ArgumentException. The three MACD variants return their three output series through
' Combine3Arrays instead of a single array.
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel
Imports System.Web
Imports Newtonsoft.Json.JsonConvert
Imports Newtonsoft.Json
Imports System.Drawing.Text
Imports System.Drawing
Imports RestSharp
Imports Microsoft.VisualBasic.FileIO
Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region " Friend Members "

#End Region

    ''' <summary>
    ''' Percentage price oscillator of the single series from AnySeriesDoubleData. It is declared
    ''' without a return type, so the caller receives an Object holding the one-dimensional Double
    ''' result.
    ''' </summary>
    Public Function PPO()

        Dim rc As TicTacTec.TA.Library.Core.RetCode

        ' Only column 0 of the returned array is used, and its row count sets the size of every
        ' array below.
        Dim data = Me.AnySeriesDoubleData()
        Dim close(data.GetUpperBound(0)) As Double


        For i = 0 To UBound(data, 1)
            close(i) = data(i, 0)
        Next
        ' The library treats index 0 as the earliest point and drops the first lookback points, so
        ' this reversal decides which end of the sheet's rows loses values. The matching reversal
        ' after the call restores the original order, and dropping either one would misalign
        ' results with rows.
        Array.Reverse(close)

        Dim optInFastPeriod As Integer
        Dim optInSlowPeriod As Integer
        Dim optInMAType As Integer

        ' When the setting is on, no prompt appears and the fixed defaults are used.
        If My.Settings.UseDefaultValuesforTech Then
            optInFastPeriod = 12
            optInSlowPeriod = 26
            ' MA type 0 is the library's simple moving average. The prompt below offers 1 (EMA) as
            ' its default, so the two paths give different results unless the user types 0.
            optInMAType = 0
        Else
            ' InputBox returns a String that is converted to Integer implicitly. Cancelling (an
            ' empty reply) or typing a non-number throws before any calculation runs.
            optInFastPeriod = InputBox("Fast Period", , 12)
            optInSlowPeriod = InputBox("Slow Period", , 26)
            optInMAType = InputBox("MA Type:  Enter 1 for EMA, 2 for WMA, 3 for DEMA, 4 for TEMA, 5 for TRIMA, 6 for KAMA, 7 for MAMA, 8 for T3", , 1)
        End If


        ' The output holds the row count minus the lookback, which is the count the library
        ' produces when startIdx is 0. There must be more rows than the lookback for any value to
        ' appear.
        Dim values(UBound(data, 1) - TicTacTec.TA.Library.Core.PpoLookback(optInFastPeriod, optInSlowPeriod, optInMAType)) As Double
        ' The begin index and element count the library reports are passed as literals and not
        ' read back, so alignment relies on the sizing above instead.
        rc = TicTacTec.TA.Library.Core.Ppo(startIdx:=0, endIdx:=UBound(data, 1), inReal:=close, optInFastPeriod:=optInFastPeriod, optInSlowPeriod:=optInSlowPeriod, optInMAType:=optInMAType, outBegIdx:=-10, outNBElement:=-10, outReal:=values)
        ' Any return code other than Success, including one caused by a bad period, becomes an
        ' ArgumentException whose message is the fixed prefix plus the code's name.
        If rc <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & rc.ToString())


        ' After flipping back, values(k) pairs with data row k, because the library's last output
        ' belongs to the last reversed input, which is data row 0. The final lookback rows of data
        ' get no value.
        Array.Reverse(values)

        Return values

    End Function

    ''' <summary>
    ''' Plus directional movement over the high and low columns from OHLCDoubleData, with a 14-bar
    ''' default period.
    ''' </summary>
    Public Function PLUS_DM()

        Dim rc As TicTacTec.TA.Library.Core.RetCode

        ' Columns are read as 0 open, 1 high, 2 low and 3 close, and each is copied into its own
        ' array.
        Dim data = Me.OHLCDoubleData(Nothing, False)
        Dim openData(data.GetUpperBound(0)) As Double
        Dim highData(data.GetUpperBound(0)) As Double
        Dim lowData(data.GetUpperBound(0)) As Double
        Dim closeData(data.GetUpperBound(0)) As Double

        For i = 0 To UBound(data, 1)
            openData(i) = data(i, 0)
        Next

        For i = 0 To UBound(data, 1)
            highData(i) = data(i, 1)
        Next

        For i = 0 To UBound(data, 1)
            lowData(i) = data(i, 2)
        Next

        For i = 0 To UBound(data, 1)
            closeData(i) = data(i, 3)
        Next
        Array.Reverse(closeData)

        ' High and low are reversed together so each index still refers to the same bar in both
        ' arrays.
        Array.Reverse(openData)
        Array.Reverse(highData)
        Array.Reverse(lowData)

        Dim optInFastPeriod As Integer

        If My.Settings.UseDefaultValuesforTech Then
            optInFastPeriod = 14
        Else
            optInFastPeriod = InputBox("Time Period", , 14)
        End If


        Dim values(UBound(data, 1) - TicTacTec.TA.Library.Core.PlusDMLookback(optInFastPeriod)) As Double
        ' Only high and low feed PlusDM, and both are read over indexes 0 through the last row.
        rc = TicTacTec.TA.Library.Core.PlusDM(startIdx:=0, endIdx:=UBound(data, 1), inHigh:=highData, inLow:=lowData, optInTimePeriod:=optInFastPeriod, outBegIdx:=-10, outNBElement:=-10, outReal:=values)
        If rc <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & rc.ToString())
        Array.Reverse(values)

        Return values


    End Function

    ''' <summary>
    ''' Minus directional movement, the mirror of PLUS_DM, with the same columns, the same 14-bar
    ''' default and the same reverse, compute, reverse path.
    ''' </summary>
    Public Function MINUS_DM()

        Dim rc As TicTacTec.TA.Library.Core.RetCode

        Dim data = Me.OHLCDoubleData(Nothing, False)
        Dim openData(data.GetUpperBound(0)) As Double
        Dim highData(data.GetUpperBound(0)) As Double
        Dim lowData(data.GetUpperBound(0)) As Double
        Dim closeData(data.GetUpperBound(0)) As Double

        For i = 0 To UBound(data, 1)
            openData(i) = data(i, 0)
        Next

        For i = 0 To UBound(data, 1)
            highData(i) = data(i, 1)
        Next

        For i = 0 To UBound(data, 1)
            lowData(i) = data(i, 2)
        Next

        For i = 0 To UBound(data, 1)
            closeData(i) = data(i, 3)
        Next
        Array.Reverse(closeData)

        Array.Reverse(openData)
        Array.Reverse(highData)
        Array.Reverse(lowData)


        Dim volData = Me.VolumeDoubleData()

        Dim volume(volData.GetUpperBound(0)) As Double

        For i = 0 To UBound(volData, 1)
            volume(i) = volData(i, 0)
        Next

        Array.Reverse(volume)

        Dim optInFastPeriod As Integer
        If My.Settings.UseDefaultValuesforTech Then
            optInFastPeriod = 14
        Else
            optInFastPeriod = InputBox("Time Period", , 14)
        End If

        ' Sizing uses MinusDMLookback so the array length matches what MinusDM writes for this
        ' period.
        Dim values(UBound(data, 1) - TicTacTec.TA.Library.Core.MinusDMLookback(optInFastPeriod)) As Double
        rc = TicTacTec.TA.Library.Core.MinusDM(startIdx:=0, endIdx:=UBound(data, 1), inHigh:=highData, inLow:=lowData, optInTimePeriod:=optInFastPeriod, outBegIdx:=-10, outNBElement:=-10, outReal:=values)
        If rc <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & rc.ToString())
        Array.Reverse(values)

        Return values


    End Function

    ''' <summary>
    ''' Momentum of the single series from AnySeriesDoubleData, with a default period of 10.
    ''' </summary>
    Public Function Momemtum()

        Dim rc As TicTacTec.TA.Library.Core.RetCode

        Dim data = Me.AnySeriesDoubleData()
        Dim closes(data.GetUpperBound(0)) As Double

        For i = 0 To UBound(data, 1)
            closes(i) = data(i, 0)
        Next
        Array.Reverse(closes)


        Dim optInTimePeriod As Integer

        If My.Settings.UseDefaultValuesforTech Then
            optInTimePeriod = 10
        Else
            optInTimePeriod = InputBox("Time Period", , 10)
        End If

        ' Example: 100 rows give a UBound of 99. With a lookback of 10 the array has upper bound
        ' 89, or 90 values. After the final reversal, values(0) through values(89) pair with rows
        ' 0 to 89, while rows 90 to 99 get none.
        Dim values(UBound(data, 1) - TicTacTec.TA.Library.Core.MomLookback(optInTimePeriod)) As Double
        rc = TicTacTec.TA.Library.Core.Mom(startIdx:=0, endIdx:=UBound(data, 1), inReal:=closes, optInTimePeriod:=optInTimePeriod, outBegIdx:=-10, outNBElement:=-10, outReal:=values)
        If rc <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & rc.ToString())

        Array.Reverse(values)

        Return values


    End Function

    ''' <summary>
    ''' Plus directional indicator. Unlike PLUS_DM it also needs closes, so high, low and close must
    ''' all stay aligned after reversal.
    ''' </summary>
    Public Function PLUS_DI()

        Dim rc As TicTacTec.TA.Library.Core.RetCode

        Dim data = Me.OHLCDoubleData(Nothing, False)
        Dim openData(data.GetUpperBound(0)) As Double
        Dim highData(data.GetUpperBound(0)) As Double
        Dim lowData(data.GetUpperBound(0)) As Double
        Dim closeData(data.GetUpperBound(0)) As Double

        For i = 0 To UBound(data, 1)
            openData(i) = data(i, 0)
        Next

        For i = 0 To UBound(data, 1)
            highData(i) = data(i, 1)
        Next

        For i = 0 To UBound(data, 1)
            lowData(i) = data(i, 2)
        Next

        For i = 0 To UBound(data, 1)
            closeData(i) = data(i, 3)
        Next
        Array.Reverse(closeData)

        Array.Reverse(openData)
        Array.Reverse(highData)
        Array.Reverse(lowData)

        Dim optInFastPeriod As Integer
        If My.Settings.UseDefaultValuesforTech Then
            optInFastPeriod = 14
        Else
            optInFastPeriod = InputBox("Time Period", , 14)
        End If

        Dim values(UBound(data, 1) - TicTacTec.TA.Library.Core.PlusDILookback(optInFastPeriod)) As Double
        ' High, low and close are passed over the same index range, so all three arrays must have
        ' the row count of data.
        rc = TicTacTec.TA.Library.Core.PlusDI(startIdx:=0, endIdx:=UBound(data, 1), inHigh:=highData, inLow:=lowData, inClose:=closeData, optInTimePeriod:=optInFastPeriod, outBegIdx:=-10, outNBElement:=-10, outReal:=values)
        If rc <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & rc.ToString())
        Array.Reverse(values)

        Return values

    End Function

    ''' <summary>
    ''' Minus directional indicator, the counterpart of PLUS_DI with the same inputs and the same
    ''' 14-bar default.
    ''' </summary>
    Public Function MINUS_DI()

        Dim rc As TicTacTec.TA.Library.Core.RetCode

        Dim data = Me.OHLCDoubleData(Nothing, False)
        Dim openData(data.GetUpperBound(0)) As Double
        Dim highData(data.GetUpperBound(0)) As Double
        Dim lowData(data.GetUpperBound(0)) As Double
        Dim closeData(data.GetUpperBound(0)) As Double

        For i = 0 To UBound(data, 1)
            openData(i) = data(i, 0)
        Next

        For i = 0 To UBound(data, 1)
            highData(i) = data(i, 1)
        Next

        For i = 0 To UBound(data, 1)
            lowData(i) = data(i, 2)
        Next

        For i = 0 To UBound(data, 1)
            closeData(i) = data(i, 3)
        Next
        Array.Reverse(closeData)

        Array.Reverse(openData)
        Array.Reverse(highData)
        Array.Reverse(lowData)


        Dim volData = Me.VolumeDoubleData()

        Dim volume(volData.GetUpperBound(0)) As Double

        For i = 0 To UBound(volData, 1)
            volume(i) = volData(i, 0)
        Next

        Array.Reverse(volume)

        Dim optInFastPeriod As Integer
        If My.Settings.UseDefaultValuesforTech Then
            optInFastPeriod = 14
        Else
            optInFastPeriod = InputBox("Time Period", , 14)
        End If

        Dim values(UBound(data, 1) - TicTacTec.TA.Library.Core.MinusDILookback(optInFastPeriod)) As Double
        rc = TicTacTec.TA.Library.Core.MinusDI(startIdx:=0, endIdx:=UBound(data, 1), inHigh:=highData, inLow:=lowData, inClose:=closeData, optInTimePeriod:=optInFastPeriod, outBegIdx:=-10, outNBElement:=-10, outReal:=values)
        If rc <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & rc.ToString())
        Array.Reverse(values)

        Return values

    End Function

    ''' <summary>
    ''' Money flow index, the only calculation here that combines the OHLC columns with volume.
    ''' </summary>
    Public Function MFI()

        Dim rc As TicTacTec.TA.Library.Core.RetCode

        Dim data = Me.OHLCDoubleData(Nothing, False)
        Dim openData(data.GetUpperBound(0)) As Double
        Dim highData(data.GetUpperBound(0)) As Double
        Dim lowData(data.GetUpperBound(0)) As Double
        Dim closeData(data.GetUpperBound(0)) As Double

        For i = 0 To UBound(data, 1)
            openData(i) = data(i, 0)
        Next

        For i = 0 To UBound(data, 1)
            highData(i) = data(i, 1)
        Next

        For i = 0 To UBound(data, 1)
            lowData(i) = data(i, 2)
        Next

        For i = 0 To UBound(data, 1)
            closeData(i) = data(i, 3)
        Next
        Array.Reverse(closeData)

        Array.Reverse(openData)
        Array.Reverse(highData)
        Array.Reverse(lowData)


        ' Volume comes from a separate call, but Mfi reads it over the same index range as the
        ' OHLC arrays. This series must have the same number of rows in the same order; otherwise
        ' the reversals pair volumes with the wrong bars, or the read runs past the end of volume.
        Dim volData = Me.VolumeDoubleData()

        Dim volume(volData.GetUpperBound(0)) As Double

        For i = 0 To UBound(volData, 1)
            volume(i) = volData(i, 0)
        Next

        Array.Reverse(volume)

        Dim optInTimePeriod As Integer
        If My.Settings.UseDefaultValuesforTech Then
            optInTimePeriod = 14
        Else
            optInTimePeriod = InputBox("Time Period", , 14)
        End If

        Dim values(UBound(data, 1) - TicTacTec.TA.Library.Core.MfiLookback(optInTimePeriod)) As Double
        ' All four input arrays are read from index 0 to the last OHLC row, and the output is
        ' sized from MfiLookback as in the other functions.
        rc = TicTacTec.TA.Library.Core.Mfi(startIdx:=0, endIdx:=UBound(data, 1), inHigh:=highData, inLow:=lowData, inClose:=closeData, inVolume:=volume, optInTimePeriod:=optInTimePeriod, outBegIdx:=-10, outNBElement:=-10, outReal:=values)
        If rc <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & rc.ToString())
        Array.Reverse(values)

        Return values


    End Function

    ''' <summary>
    ''' MACD with the library's fixed fast and slow periods, where only the signal period (default
    ''' 9) is chosen here.
    ''' </summary>
    Public Function MACDfix()

        Dim rc As TicTacTec.TA.Library.Core.RetCode

        Dim data = Me.AnySeriesDoubleData()
        Dim closes(data.GetUpperBound(0)) As Double

        For i = 0 To UBound(data, 1)
            closes(i) = data(i, 0)
        Next
        Array.Reverse(closes)

        Dim optInSignalPeriod As Integer
        If My.Settings.UseDefaultValuesforTech Then
            optInSignalPeriod = 9
        Else
            optInSignalPeriod = InputBox("Signal Period", , 9)
        End If

        ' The MACD line, signal line and histogram arrays share one lookback, so each gets the
        ' same length and the same row alignment after reversal.
        Dim values1(UBound(data, 1) - TicTacTec.TA.Library.Core.MacdFixLookback(optInSignalPeriod)) As Double
        Dim values2(UBound(data, 1) - TicTacTec.TA.Library.Core.MacdFixLookback(optInSignalPeriod)) As Double
        Dim values3(UBound(data, 1) - TicTacTec.TA.Library.Core.MacdFixLookback(optInSignalPeriod)) As Double

        rc = TicTacTec.TA.Library.Core.MacdFix(startIdx:=0, endIdx:=UBound(data, 1), inReal:=closes, optInSignalPeriod:=optInSignalPeriod, outBegIdx:=-10, outNBElement:=-10, outMACD:=values1, outMACDSignal:=values2, outMACDHist:=values3)
        If rc <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & rc.ToString())
        Array.Reverse(values1)
        Array.Reverse(values2)
        Array.Reverse(values3)

        ' Combine3Arrays receives the three series in the order MACD, signal, histogram, and its
        ' return value is what callers get.
        Return Me.Combine3Arrays(values1, values2, values3)

    End Function

    ''' <summary>
    ''' MACD with a separate period and moving-average type for the fast, slow and signal averages.
    ''' The defaults use type 0 for all three.
    ''' </summary>
    Public Function MACDext()

        Dim rc As TicTacTec.TA.Library.Core.RetCode

        Dim data = Me.AnySeriesDoubleData()
        Dim closes(data.GetUpperBound(0)) As Double

        For i = 0 To UBound(data, 1)
            closes(i) = data(i, 0)
        Next
        Array.Reverse(closes)

        Dim optInFastPeriod As Integer
        Dim optInFastMAType As Integer
        Dim optInSlowPeriod As Integer
        Dim optInSlowMAType As Integer
        Dim optInSignalPeriod As Integer
        Dim optInSignalMAType As Integer

        If My.Settings.UseDefaultValuesforTech Then
            optInFastPeriod = 12
            optInFastMAType = 0
            optInSlowPeriod = 26
            optInSlowMAType = 0
            optInSignalPeriod = 9
            optInSignalMAType = 0
        Else
            ' Prompts appear in the order fast period, fast type, slow period, slow type, signal
            ' period, signal type. Each reply is converted to Integer as in PPO.
            optInFastPeriod = InputBox("Fast Period", , 12)
            optInFastMAType = InputBox("Fast Period MA Type:  Enter 1 for EMA, 2 for WMA, 3 for DEMA, 4 for TEMA, 5 for TRIMA, 6 for KAMA, 7 for MAMA, 8 for T3", , 1)
            optInSlowPeriod = InputBox("Slow Period", , 26)
            optInSlowMAType = InputBox("Fast Period MA Type: Enter 1 for EMA, 2 for WMA, 3 for DEMA, 4 for TEMA, 5 for TRIMA, 6 for KAMA, 7 for MAMA, 8 for T3", , 1)
            optInSignalPeriod = InputBox("Signal Period", , 9)
            optInSignalMAType = InputBox("Fast Period MA Type: Enter 1 for EMA, 2 for WMA, 3 for DEMA, 4 for TEMA, 5 for TRIMA, 6 for KAMA, 7 for MAMA, 8 for T3", , 1)
        End If

        ' The lookback takes all six parameters, including the MA types, so changing only a type
        ' can change the output length.
        Dim values1(UBound(data, 1) - TicTacTec.TA.Library.Core.MacdExtLookback(optInFastPeriod, optInFastMAType, optInSlowPeriod, optInSlowMAType, optInSignalPeriod, optInSignalMAType)) As Double
        Dim values2(UBound(data, 1) - TicTacTec.TA.Library.Core.MacdExtLookback(optInFastPeriod, optInFastMAType, optInSlowPeriod, optInSlowMAType, optInSignalPeriod, optInSignalMAType)) As Double
        Dim values3(UBound(data, 1) - TicTacTec.TA.Library.Core.MacdExtLookback(optInFastPeriod, optInFastMAType, optInSlowPeriod, optInSlowMAType, optInSignalPeriod, optInSignalMAType)) As Double
        rc = TicTacTec.TA.Library.Core.MacdExt(startIdx:=0, endIdx:=UBound(data, 1), inReal:=closes, optInFastPeriod:=optInFastPeriod, optInFastMAType:=optInFastMAType, optInSlowPeriod:=optInSlowPeriod, optInSlowMAType:=optInSlowMAType, optInSignalPeriod:=optInSignalPeriod, optInSignalMAType:=optInSignalMAType, _
                                        outBegIdx:=-10, outNBElement:=-10, outMACD:=values1, outMACDSignal:=values2, outMACDHist:=values3)
        If rc <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & rc.ToString())
        Array.Reverse(values1)
        Array.Reverse(values2)
        Array.Reverse(values3)

        Return Me.Combine3Arrays(values1, values2, values3)

    End Function

    ''' <summary>
    ''' Standard MACD with fast, slow and signal periods defaulting to 12, 26 and 9, returning the
    ''' combined MACD, signal and histogram series like the other variants.
    ''' </summary>
    Public Function MACD()

        Dim rc As TicTacTec.TA.Library.Core.RetCode

        Dim data = Me.AnySeriesDoubleData()
        Dim closes(data.GetUpperBound(0)) As Double

        For i = 0 To UBound(data, 1)
            closes(i) = data(i, 0)
        Next
        Array.Reverse(closes)

        Dim optInFastPeriod As Integer
        Dim optInSlowPeriod As Integer
        Dim optInSignalPeriod As Integer
        If My.Settings.UseDefaultValuesforTech Then
            optInFastPeriod = 12
            optInSlowPeriod = 26
            optInSignalPeriod = 9
        Else
            optInFastPeriod = InputBox("Fast Period", , 12)
            optInSlowPeriod = InputBox("Slow Period", , 26)
            optInSignalPeriod = InputBox("Signal Period", , 9)
        End If


        ' Each output array is sized with the same lookback call. With n rows and lookback L, each
        ' holds n minus L values; for example, 100 rows and a lookback of 33 give 67.
        Dim values1(UBound(data, 1) - TicTacTec.TA.Library.Core.MacdLookback(optInFastPeriod, optInSlowPeriod, optInSignalPeriod)) As Double
        Dim values2(UBound(data, 1) - TicTacTec.TA.Library.Core.MacdLookback(optInFastPeriod, optInSlowPeriod, optInSignalPeriod)) As Double
        Dim values3(UBound(data, 1) - TicTacTec.TA.Library.Core.MacdLookback(optInFastPeriod, optInSlowPeriod, optInSignalPeriod)) As Double
        rc = TicTacTec.TA.Library.Core.Macd(startIdx:=0, endIdx:=UBound(data, 1), inReal:=closes, optInFastPeriod:=optInFastPeriod, optInSlowPeriod:=optInSlowPeriod, optInSignalPeriod:=optInSignalPeriod, outBegIdx:=-10, outNBElement:=-10, outMACD:=values1, outMACDSignal:=values2, outMACDHist:=values3)
        If rc <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & rc.ToString())

        ' All three outputs are flipped so index k of each pairs with data row k, matching the
        ' single-series functions.
        Array.Reverse(values1)
        Array.Reverse(values2)
        Array.Reverse(values3)

        Return Me.Combine3Arrays(values1, values2, values3)

    End Function

End Class
