' Exposes technical-indicator worksheet functions to Excel, and every one of them follows the same
' pipeline. Each function checks the license and returns msg if it is invalid. It then replaces
' empty text parameters with defaults, converts them to numbers and runs
' TechnicalCommonMethods.SetupEnvForSingle. Next it passes the input and the numbers to one
' TechnicalIndicatorFunctions method. That result goes through Excel's Transpose, is cast to a
' 1-based two-dimensional Object array, and is copied into a zero-based Double array of the same
' shape, which is returned. Numeric settings arrive as strings, so a blank or omitted argument
' falls back to its default. Any exception inside the Try, from unparsable text to a result that
' is not a two-dimensional array, returns the text "NA".
Imports NorriRia.Common
Imports NorriRia.Forms
Imports NorriRia.Fundamental
Imports NorriRia.Integration
Imports NorriRia.My.Resources
Imports NorriRia.Utilities
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule


    Partial Friend Class XLLContainer

        'TALib
        ''' <summary>Moving Average Convergence/Divergence with Controllable MA Type</summary>
        ''' <returns>An object with Macd, MacdSignal, MacdHist columns</returns>
        ''' <c>TFL_MacdExt(object series, string FastPeriod = "12", string FastPeriodMAType = "0", string SlowPeriod = "26", string SlowPeriodMAType = "0", string SignalPeriod = "9", string SignalPeriodMAType = "0")</c>
        Public Shared Function TFL_MovingAverageConvergenceDivergenceWithControllableMAType(series As Object, Optional FastPeriod As String = "12", Optional FastPeriodMAType As String = "0", Optional SlowPeriod As String = "26",
                                                 Optional SlowPeriodMAType As String = "0", Optional SignalPeriod As String = "9", Optional SignalPeriodMAType As String = "0") As Object
            ' When the license check fails, the function returns msg before any default
            ' substitution, conversion or Excel access takes place.
            If Not Licensing.IsLicenseValid() Then Return msg
            ' String.IsNullOrEmpty treats Nothing and an empty string alike, so a blank argument
            ' gets the same value as an omitted one. Text that is present but not numeric is left
            ' for CInt to reject inside the Try.
            If String.IsNullOrEmpty(FastPeriod) Then FastPeriod = "12"
            If String.IsNullOrEmpty(SlowPeriod) Then SlowPeriod = "26"
            If String.IsNullOrEmpty(SignalPeriod) Then SignalPeriod = "9"
            If String.IsNullOrEmpty(FastPeriodMAType) Then FastPeriodMAType = "0"
            If String.IsNullOrEmpty(SlowPeriodMAType) Then SlowPeriodMAType = "0"
            If String.IsNullOrEmpty(SignalPeriodMAType) Then SignalPeriodMAType = "0"
            ' From here on, every failure (conversion, indicator computation, cast or copy) ends
            ' in the text "NA" rather than an Excel error value.
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                ' SetupEnvForSingle runs before the indicator computation in every function here,
                ' so keep that order when adding a similar function.
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' CInt rounds half to even, so "12.5" becomes 12 and "13.5" becomes 14, while text
                ' such as "abc" throws and gives "NA". The six integers reach MACDext in parameter
                ' order: fast period, fast type, slow period, slow type, signal period, signal
                ' type.
                Dim indicatorData = TechnicalIndicatorFunctions.MACDext(series, CInt(FastPeriod), CInt(FastPeriodMAType), CInt(SlowPeriod), CInt(SlowPeriodMAType), CInt(SignalPeriod), CInt(SignalPeriodMAType))
                ' Transpose swaps rows and columns of the indicator result and returns a 1-based
                ' two-dimensional array, which is the shape the next lines expect.
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                ' If Transpose yields anything other than a two-dimensional array, such as a
                ' single value, this cast throws and the caller sees "NA".
                Dim arrData(,) As Object = CType(res, Object(,))
                ' VB array declarations take upper bounds, not lengths, so subtracting 1 from each
                ' 1-based upper bound gives a zero-based array with the same counts. Bounds 1..100
                ' by 1..3 give dblData(99, 2): 100 rows, 3 columns, 300 elements, equal to
                ' arrData.Length.
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                ' Array.Copy walks both rank-2 arrays in row-major order and casts each element to
                ' Double. Because the shapes match, arrData(i, j) lands in dblData(i - 1, j - 1).
                ' An element that cannot be cast to Double throws InvalidCastException, which is
                ' handled below.
                Array.Copy(arrData, dblData, arrData.Length)
                ' On success the sheet receives only numbers; text appears only when the whole
                ' call fails.
                Return dblData
            Catch ex As Exception
                ' The exception is discarded, and this single text value replaces the entire
                ' result array.
                Return "NA"
            End Try
        End Function

        ''' <summary>Moving Average Convergence/Divergence Fix 12/26</summary>
        ''' <returns>An object with Macd, MacdSignal, MacdHist columns</returns>
        ''' <c>TFL_Macd(object series, string signalPeriod = "9")</c>
        Public Shared Function TFL_MovingAverageConvergenceDivergenceFix(series As Object, Optional signalPeriod As String = "9") As Object
            ' Only the signal period is taken from the sheet here and passed to MACDfix, so no
            ' fast or slow period is converted.
            If Not Licensing.IsLicenseValid() Then Return msg

            ' A blank signal period falls back to "9", the same value as the Optional default.
            If String.IsNullOrEmpty(signalPeriod) Then signalPeriod = "9"
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' CInt rounds "9.5" to 10 (half to even), and non-numeric text fails over to "NA".
                Dim indicatorData = TechnicalIndicatorFunctions.MACDfix(series, CInt(signalPeriod))
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                ' This is the same 1-based to zero-based resize: upper bounds n and m produce an n
                ' by m Double block.
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>Median Price</summary>
        ''' <returns>An object of MedPrice values</returns>
        ''' <c>TFL_MedPrice(object Data)</c>
        Public Shared Function TFL_MedianPrice(Data As Object) As Object
            ' This function has no numeric settings, so after the license check the input goes
            ' straight to the computation.
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' Data is handed to MedianPrice unchanged; any failure there surfaces only as
                ' "NA".
                Dim indicatorData = TechnicalIndicatorFunctions.MedianPrice(Data)
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                ' arrData.Length counts the elements of both dimensions, so a 250 by 1 result
                ' copies 250 values in one call.
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>Midpoint Price over Period</summary>
        ''' <returns>An object containing the values of MidPrice</returns>
        ''' <c>TFL_MidPrice(object Data, string TimePeriod="14")</c>
        Public Shared Function TFL_MidpointPriceOverPeriod(Data As Object, Optional TimePeriod As String = "14") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            ' A blank period becomes "14". Zero or negative values are not screened here and reach
            ' MidpointP1 after CInt.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "14"
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' CInt("14") gives 14, and "14.5" also gives 14 because ties round to the even
                ' integer.
                Dim indicatorData = TechnicalIndicatorFunctions.MidpointP1(Data, CInt(TimePeriod))
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>Money Flow Index</summary>
        ''' <returns>An object containing the value of Money Flow Index</returns>
        ''' <c>TFL_MFI(object Data, object Volume, string TimePeriod="14")</c>
        Public Shared Function TFL_MoneyFlowIndex(Data As Object, Volume As Object, Optional TimePeriod As String = "14") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            ' The period is the only setting, and its blank default is "14", matching the Optional
            ' default.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "14"
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' Data and Volume are passed as two separate inputs in that order, and only the
                ' period is converted.
                Dim indicatorData = TechnicalIndicatorFunctions.MFI(Data, Volume, CInt(TimePeriod))
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>Momentum</summary>
        ''' <returns>An object with momentum values</returns>
        ''' <c>TFL_Momentum(object Series, string TimePeriod="10")</c>
        Public Shared Function TFL_Momentum(Series As Object, Optional TimePeriod As String = "10") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            ' The default period here is "10", unlike the "14" used by most single-period
            ' functions in this file.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "10"
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' The rounded period goes to Momemtum, spelled as that method is named in
                ' TechnicalIndicatorFunctions.
                Dim indicatorData = TechnicalIndicatorFunctions.Momemtum(Series, CInt(TimePeriod))
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>Moving Average</summary>
        ''' <returns>An object containing the moving average values</returns>
        ''' <c>TFL_MovingAverage(object Series, string TimePeriod="30", string MAType="0")</c>
        Public Shared Function TFL_MovingAverage(Series As Object, Optional TimePeriod As String = "30", Optional MAType As String = "0") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            ' A blank period becomes "30" and a blank type becomes "0". Both are converted in the
            ' call below, so either one being non-numeric yields "NA".
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "30"
            If String.IsNullOrEmpty(MAType) Then MAType = "0"
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' MA1 receives the period and then the type, matching the order of the sheet
                ' function's parameters.
                Dim indicatorData = TechnicalIndicatorFunctions.MA1(Series, CInt(TimePeriod), CInt(MAType))
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>Normalized Average True Range</summary>
        ''' <returns>An object containing the values of the Normalized Average True Range</returns>
        ''' <c>TFL_NATR(object Data, string TimePeriod="14")</c>
        Public Shared Function TFL_NormalizedAverageTrueRange(Data As Object, Optional TimePeriod As String = "14") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            ' A blank period becomes "14"; the data itself is passed to NATR without change.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "14"
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' NATR takes only the data block and the integer period.
                Dim indicatorData = TechnicalIndicatorFunctions.NATR(Data, CInt(TimePeriod))
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>On Neck Pattern</summary>
        ''' <returns>An object containing On Neck Pattern</returns>
        ''' <c>TFL_OnNeckPattern(object Data)</c>
        Public Shared Function TFL_OnNeckPattern(Data As Object) As Object
            ' Pattern functions have no settings, so the path is the license check, setup,
            ' computation, then reshaping.
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' OnNeckPattern receives the data block as given.
                Dim indicatorData = TechnicalIndicatorFunctions.OnNeckPattern(Data)
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>On Balance Volume</summary>
        ''' <returns>the values of On Balance Volume</returns>
        ''' <c>TFL_OBV(object close, object Volume)</c>
        Public Shared Function TFL_OnBalanceVolume(close As Object, Volume As Object) As Object
            ' This function has no settings, so only the license check precedes the setup call.
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' OnBalanceVolume receives the closing series first and the volume second,
                ' mirroring the sheet argument order.
                Dim indicatorData = TechnicalIndicatorFunctions.OnBalanceVolume(close, Volume)
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>Piercing Pattern</summary>
        ''' <returns>An object containing Piercing Pattern</returns>
        ''' <c>TFL_Piercing(object Data)</c>
        Public Shared Function TFL_PiercingPattern(Data As Object) As Object
            ' Like the other pattern function, this one takes only a data block and needs no
            ' default handling.
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' Piercing receives the data unchanged; its result is reshaped exactly as in the
                ' other functions.
                Dim indicatorData = TechnicalIndicatorFunctions.Piercing(Data)
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>Plus Directional Movement</summary>
        ''' <returns>An object a containing the values of Plus Directional Movement</returns>
        ''' <c>TFL_PLUS_DM(object Data, string TimePeriod="14")</c>
        Public Shared Function TFL_PlusDirectionalMovement(Data As Object, Optional TimePeriod As String = "14") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            ' A blank period becomes "14" before conversion.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "14"
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' PLUS_DM receives the data and the integer period; "14" reaches it as 14.
                Dim indicatorData = TechnicalIndicatorFunctions.PLUS_DM(Data, CInt(TimePeriod))
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>Plus Directional Indicator</summary>
        ''' <returns>An object containing the values of Plus Directional Indicator</returns>
        ''' <c>TFL_PLUS_DI(object Data, string TimePeriod="14")</c>
        Public Shared Function TFL_PlusDirectionalIndicator(Data As Object, Optional TimePeriod As String = "14") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            ' A blank period becomes "14", as in the directional-movement function above.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "14"
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' PLUS_DI receives the data and the integer period in the same form as PLUS_DM.
                Dim indicatorData = TechnicalIndicatorFunctions.PLUS_DI(Data, CInt(TimePeriod))
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>Percentage Price Oscillator</summary>
        ''' <returns>An object containing the values of the Percentage Price Oscillator</returns>
        ''' <c>TFL_PPO(object Series, string FastPeriod="12", string SlowPeriod="26", string MAType="0")</c>
        Public Shared Function TFL_PercentagePriceOscillator(Series As Object, Optional FastPeriod As String = "12",
                                                             Optional SlowPeriod As String = "26",
                                                             Optional MAType As String = "0") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            ' Assigning the Integer 12 to a String parameter stores the text "12", so these
            ' defaults match the quoted defaults of the Optional parameters.
            If String.IsNullOrEmpty(FastPeriod) Then FastPeriod = 12
            If String.IsNullOrEmpty(SlowPeriod) Then SlowPeriod = 26
            If String.IsNullOrEmpty(MAType) Then MAType = 0
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' The fast period, slow period and type are converted with CInt in that order.
                ' With the defaults, PPO receives 12, 26 and 0.
                Dim indicatorData = TechnicalIndicatorFunctions.PPO(Series, CInt(FastPeriod), CInt(SlowPeriod),
                                                                    CInt(MAType))
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>Parabolic SAR</summary>
        ''' <returns>An object containing the values of the Parabolic SAR</returns>
        ''' <c>TFL_SAR(object Data, double acceleration=0.2, double maximum=0.2)</c>
        Public Shared Function TFL_ParabolicSAR(Data As Object, Optional acceleration As String = "0.2",
                                                Optional maximum As String = "0.2") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            ' Blank acceleration and blank maximum both fall back to "0.2", matching their
            ' Optional defaults.
            If String.IsNullOrEmpty(acceleration) Then acceleration = "0.2"
            If String.IsNullOrEmpty(maximum) Then maximum = "0.2"
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' CDbl parses under the current culture, so "0.2" means two tenths where the
                ' period is the decimal separator. Unparsable text throws and returns "NA". These
                ' values are not rounded: both reach SAR1 as doubles.
                Dim indicatorData = TechnicalIndicatorFunctions.SAR1(Data, CDbl(acceleration), CDbl(maximum))
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>Parabolic SAR Extended</summary>
        ''' <returns>An object containing the values of the Parabolic SAR Extended</returns>
        ''' <c>TFL_SAREXT(object Data, double StartValue=0, double OffsetOnReverse=0, double AccelerationInitLong=0, double AccelerationLong=0.2, double AccelerationMaxLong=0.2, double AccelerationInitShort=0.2, double AccelerationShort=0.2, double AccelerationMaxShort=0.2)</c>
        Public Shared Function TFL_ParabolicSARExtended(Data As Object,
                                                        Optional StartValue As String = "0",
                                                        Optional OffsetOnReverse As String = "0",
                                                        Optional AccelerationInitLong As String = "0",
                                                        Optional AccelerationLong As String = "0.2",
                                                        Optional AccelerationMaxLong As String = "0.2",
                                                        Optional AccelerationInitShort As String = "0.2",
                                                        Optional AccelerationShort As String = "0.2",
                                                        Optional AccelerationMaxShort As String = "0.2") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            ' Each of the eight settings has its own blank check. Start value, offset on reverse
            ' and initial long acceleration default to "0", and the remaining five default to
            ' "0.2".
            If String.IsNullOrEmpty(StartValue) Then StartValue = "0"
            If String.IsNullOrEmpty(OffsetOnReverse) Then OffsetOnReverse = "0"
            If String.IsNullOrEmpty(AccelerationInitLong) Then AccelerationInitLong = "0"
            If String.IsNullOrEmpty(AccelerationLong) Then AccelerationLong = "0.2"
            If String.IsNullOrEmpty(AccelerationMaxLong) Then AccelerationMaxLong = "0.2"
            If String.IsNullOrEmpty(AccelerationInitShort) Then AccelerationInitShort = "0.2"
            If String.IsNullOrEmpty(AccelerationShort) Then AccelerationShort = "0.2"
            If String.IsNullOrEmpty(AccelerationMaxShort) Then AccelerationMaxShort = "0.2"
            Try
                Dim xlApp = AddinModule.CurrentInstance.ExcelApp
                Dim cell As Excel.Range
                Dim LocalCaller As Excel.Range
                LocalCaller = TryCast(xlApp.Selection, Excel.Range)
                cell = LocalCaller
                Call TechnicalCommonMethods.SetupEnvForSingle()
                ' The eight doubles reach SAREXT1 in declaration order: start value, offset on
                ' reverse, then the initial, step and maximum acceleration for long, then the same
                ' three for short. If any one fails CDbl, the whole call returns "NA".
                Dim indicatorData = TechnicalIndicatorFunctions.SAREXT1(Data, CDbl(StartValue), CDbl(OffsetOnReverse), CDbl(AccelerationInitLong), CDbl(AccelerationLong), CDbl(AccelerationMaxLong), CDbl(AccelerationInitShort), CDbl(AccelerationShort), CDbl(AccelerationMaxShort))
                Dim res = xlApp.WorksheetFunction.Transpose(indicatorData)
                Dim arrData(,) As Object = CType(res, Object(,))
                ' This is the same resize as the other functions, so the returned block has
                ' exactly the rows and columns of the transposed result.
                Dim dblData(arrData.GetUpperBound(0) - 1, arrData.GetUpperBound(1) - 1) As Double
                Array.Copy(arrData, dblData, arrData.Length)
                Return dblData
            Catch ex As Exception
                ' As elsewhere, the caught exception is not kept, and the sheet shows only "NA".
                Return "NA"
            End Try
        End Function

    End Class
End Class
