' Provides worksheet functions in two groups: technical-indicator wrappers and custom-beta
' lookups. Each TFL_ function checks the licence and calls
' TechnicalCommonMethods.SetupEnvForSingle. It then passes its inputs to the matching
' TechnicalIndicatorFunctions routine and reshapes the result with Excel's Transpose into a
' zero-based Double array for the cell. Each beta function validates the symbol, builds a date
' window that ends yesterday, requests a CustomBeta path under publicvars.mainurlforapisetting and
' passes the reply to GeneralFunctions.FormatResult. Any exception thrown inside a function's Try
' block is caught, and the function returns the text "NA".
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic
Imports System
Imports System.Runtime.CompilerServices
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports ddfplus
Imports System.Net
Imports System.Web
Imports Newtonsoft.Json
Imports MathNet.Numerics.Statistics
Imports MathNet.Numerics
Imports AddinExpress.RTD


Partial Public Class XLLModule1
    Inherits ADXXLLModule


    Partial Friend Class XLLContainer


        ''' <summary>
        ''' Candlestick-pattern wrapper whose only input is the price data. Every TFL_ function in
        ''' this class repeats the same sequence of licence, setup, compute, transpose and copy, so
        ''' a change to the reshaping must be made in each one.
        ''' </summary>
        Public Shared Function TFL_UpsideGapTwoCrows(ByVal Data As Object) As Object

            ' The licence check runs before any Excel or computation work, so an unlicensed call
            ' returns msg without touching the workbook.
            If Not Licensing.IsLicenseValid Then Return msg

            Try

                Dim app As _Application = AddinModule.CurrentInstance.ExcelApp
                Dim Rng As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim Rng2 As Excel.Range = Rng

                ' Setup runs before the indicator call on every invocation, and every TFL_
                ' function keeps this order.
                TechnicalCommonMethods.SetupEnvForSingle()

                ' The shape of output depends on the TechnicalIndicatorFunctions routine, so it is
                ' handled only as Object until Transpose.
                Dim output = TechnicalIndicatorFunctions.UpsideGap2Crows(Data)
                ' Transpose returns a two-dimensional array whose bounds start at 1. That is why
                ' the next lines treat it as tOut(,) and shift its upper bounds down by one.
                Dim transp As Object = app.WorksheetFunction.Transpose(output)
                Dim tOut(,) As Object = transp
                ' Subtracting 1 from each upper bound gives a zero-based array with the same
                ' element count as the 1-based tOut. For example, bounds 1..3 by 1..1 (3 cells)
                ' become 0..2 by 0..0, still 3 cells, so tOut.Length fits exactly.
                Dim newOut(tOut.GetUpperBound(0) - 1, tOut.GetUpperBound(1) - 1) As Double

                ' Array.Copy walks both rank-2 arrays in the same row-major order, so each cell
                ' keeps its position. Every element is unboxed to Double, and a non-numeric
                ' element raises an exception that the Catch turns into "NA".
                Array.Copy(tOut, newOut, tOut.Length)

                Return newOut

            Catch ex As Exception

                ' Any exception here ends in "NA", including a failed cast or an error from the
                ' indicator routine.
                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' Same pipeline as above, delegating to UpsideDownGap with the data as its only input.
        ''' </summary>
        Public Shared Function TFL_Upside_DownsideGapThreeMethods(ByVal Data As Object) As Object

            If Not Licensing.IsLicenseValid Then Return msg

            Try

                Dim app As _Application = AddinModule.CurrentInstance.ExcelApp
                Dim Rng As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim Rng2 As Excel.Range = Rng

                TechnicalCommonMethods.SetupEnvForSingle()

                Dim output = TechnicalIndicatorFunctions.UpsideDownGap(Data)
                Dim transp As Object = app.WorksheetFunction.Transpose(output)
                Dim tOut(,) As Object = transp
                Dim newOut(tOut.GetUpperBound(0) - 1, tOut.GetUpperBound(1) - 1) As Double

                Array.Copy(tOut, newOut, tOut.Length)

                Return newOut

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' The three periods arrive as strings and are passed unchanged, in short, medium, long
        ''' order, to UltimateOscillator.
        ''' </summary>
        Public Shared Function TFL_UltimateOscillator(ByVal Data As Object, Optional ByVal ShortPeriod As String = "7", Optional ByVal MediumPeriod As String = "14", Optional ByVal LongPeriod As String = "28") As Object

            If Not Licensing.IsLicenseValid Then Return msg

            ' An empty or Nothing argument falls back to the declared default, so 7, 14 and 28
            ' apply whether the argument is omitted or passed blank.
            If String.IsNullOrEmpty(ShortPeriod) Then ShortPeriod = "7"
            If String.IsNullOrEmpty(MediumPeriod) Then MediumPeriod = "14"
            If String.IsNullOrEmpty(LongPeriod) Then LongPeriod = "28"

            Try

                Dim app As _Application = AddinModule.CurrentInstance.ExcelApp
                Dim Rng As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim Rng2 As Excel.Range = Rng

                TechnicalCommonMethods.SetupEnvForSingle()

                Dim output = TechnicalIndicatorFunctions.UltimateOscillator(Data, ShortPeriod, MediumPeriod, LongPeriod)
                Dim transp As Object = app.WorksheetFunction.Transpose(output)
                Dim tOut(,) As Object = transp
                Dim newOut(tOut.GetUpperBound(0) - 1, tOut.GetUpperBound(1) - 1) As Double

                Array.Copy(tOut, newOut, tOut.Length)

                Return newOut

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' Takes a series, a period and Nbdev, passing the last two as strings to Variance in that
        ''' order.
        ''' </summary>
        Public Shared Function TFL_VarianceOverPeriod(ByVal Series As Object, Optional ByVal TimePeriod As String = "5", Optional ByVal Nbdev As String = "1") As Object

            If Not Licensing.IsLicenseValid Then Return msg

            ' Empty values fall back to 5 and 1, the same as the optional defaults.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "5"
            If String.IsNullOrEmpty(Nbdev) Then Nbdev = "1"

            Try

                Dim app As _Application = AddinModule.CurrentInstance.ExcelApp
                Dim Rng As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim Rng2 As Excel.Range = Rng

                TechnicalCommonMethods.SetupEnvForSingle()

                Dim output = TechnicalIndicatorFunctions.Variance(Series, TimePeriod, Nbdev)
                Dim transp As Object = app.WorksheetFunction.Transpose(output)
                Dim tOut(,) As Object = transp
                Dim newOut(tOut.GetUpperBound(0) - 1, tOut.GetUpperBound(1) - 1) As Double

                Array.Copy(tOut, newOut, tOut.Length)

                Return newOut

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' Single-input wrapper around WeightedPrice, with no parameters to default.
        ''' </summary>
        Public Shared Function TFL_WeightedClosePrice(ByVal Data As Object) As Object

            If Not Licensing.IsLicenseValid Then Return msg

            Try

                Dim app As _Application = AddinModule.CurrentInstance.ExcelApp
                Dim Rng As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim Rng2 As Excel.Range = Rng

                TechnicalCommonMethods.SetupEnvForSingle()

                Dim output = TechnicalIndicatorFunctions.WeightedPrice(Data)
                Dim transp As Object = app.WorksheetFunction.Transpose(output)
                Dim tOut(,) As Object = transp
                Dim newOut(tOut.GetUpperBound(0) - 1, tOut.GetUpperBound(1) - 1) As Double

                Array.Copy(tOut, newOut, tOut.Length)

                Return newOut

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' The period defaults to "14" both when it is omitted and when it is given as an empty
        ''' string.
        ''' </summary>
        Public Shared Function TFL_WilliamsR(ByVal Data As Object, Optional ByVal TimePeriod As String = "14") As Object

            If Not Licensing.IsLicenseValid Then Return msg

            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "14"

            Try

                Dim app As _Application = AddinModule.CurrentInstance.ExcelApp
                Dim Rng As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim Rng2 As Excel.Range = Rng

                TechnicalCommonMethods.SetupEnvForSingle()

                Dim output = TechnicalIndicatorFunctions.WillR(Data, TimePeriod)
                Dim transp As Object = app.WorksheetFunction.Transpose(output)
                Dim tOut(,) As Object = transp
                Dim newOut(tOut.GetUpperBound(0) - 1, tOut.GetUpperBound(1) - 1) As Double

                Array.Copy(tOut, newOut, tOut.Length)

                Return newOut

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' Forwards the series and the period string to WMA1.
        ''' </summary>
        Public Shared Function TFL_WeightedMovingAverage(ByVal Series As Object, Optional ByVal TimePeriod As String = "30") As Object

            If Not Licensing.IsLicenseValid Then Return msg

            ' The integer 30 is implicitly converted to the string "30" here, so the result equals
            ' the declared default.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = 30

            Try

                Dim app As _Application = AddinModule.CurrentInstance.ExcelApp
                Dim Rng As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim Rng2 As Excel.Range = Rng

                TechnicalCommonMethods.SetupEnvForSingle()

                Dim output = TechnicalIndicatorFunctions.WMA1(Series, TimePeriod)
                Dim transp As Object = app.WorksheetFunction.Transpose(output)
                Dim tOut(,) As Object = transp
                Dim newOut(tOut.GetUpperBound(0) - 1, tOut.GetUpperBound(1) - 1) As Double

                Array.Copy(tOut, newOut, tOut.Length)

                Return newOut

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' Same shape as the weighted moving average wrapper, delegating to TRIX with a default
        ''' period of 30.
        ''' </summary>
        Public Shared Function TFL_Trix(ByVal Series As Object, Optional ByVal TimePeriod As String = "30") As Object

            If Not Licensing.IsLicenseValid Then Return msg

            ' As above, 30 becomes "30" when it is assigned to the String parameter.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = 30

            Try

                Dim app As _Application = AddinModule.CurrentInstance.ExcelApp
                Dim Rng As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim Rng2 As Excel.Range = Rng

                TechnicalCommonMethods.SetupEnvForSingle()

                Dim output = TechnicalIndicatorFunctions.TRIX(Series, TimePeriod)
                Dim transp As Object = app.WorksheetFunction.Transpose(output)
                Dim tOut(,) As Object = transp
                Dim newOut(tOut.GetUpperBound(0) - 1, tOut.GetUpperBound(1) - 1) As Double

                Array.Copy(tOut, newOut, tOut.Length)

                Return newOut

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' Requests a beta of Symbol against a benchmark over roughly the last week of daily
        ''' returns. The six sibling functions below differ only in how far back FromDate reaches.
        ''' Only CustomBetaOneYear lets the caller choose the return period.
        ''' </summary>
        Public Shared Function CustomBetaSevenDays(ByVal Symbol As String, Optional ByVal symbol_Benchmark As String = "SPY") As Object

            ' The symbol check comes before the licence check, so an invalid symbol returns "NA"
            ' even when the licence would have failed.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Dim client As New Net.WebClient
            Dim ReturnPeriod As String = "daily"
            ' In Visual Basic a Nothing string also compares equal to "", so both an empty and a
            ' missing benchmark become SPY.
            If symbol_Benchmark = "" Then symbol_Benchmark = "SPY"
            Dim res As String
            ' FromDate is eight days back and ToDate is yesterday, so the window spans seven days
            ' and never includes today.
            Dim FromDate = Today.AddDays(-8)
            Dim ToDate = Today().AddDays(-1)
            ' The licence check comes after the dates are computed but before any request, so an
            ' unlicensed call never reaches the network.
            If Not Licensing.IsLicenseValid Then Return msg

            Try
                ' Dates are written as Year-Month-Day with no zero padding, so the fifth day of
                ' the third month prints as "3-5". Symbol and benchmark are trimmed. The path
                ' order is symbol, benchmark, return period, from date, to date.
                Dim url As String = publicvars.mainurlforapisetting & "CustomBeta/" & Symbol.Trim & "/" & symbol_Benchmark.Trim & "/" & ReturnPeriod.Trim & "/" & Year(FromDate) & "-" & Month(FromDate) & "-" & Day(FromDate) & "/" & Year(ToDate) & "-" & Month(ToDate) & "-" & Day(ToDate)
                ' The reply is read as a string and passed on without parsing here.
                res = WebClientAlternative_string(url, True, True)

                ' Whatever FormatResult returns becomes the cell value. A network or formatting
                ' exception goes to the Catch and yields "NA".
                Return GeneralFunctions.FormatResult(res)

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' Same request as CustomBetaSevenDays with a longer window.
        ''' </summary>
        Public Shared Function CustomBetaFifteenDays(ByVal Symbol As String, Optional ByVal symbol_Benchmark As String = "SPY") As Object

            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Dim client As New Net.WebClient
            Dim ReturnPeriod As String = "daily"
            If symbol_Benchmark = "" Then symbol_Benchmark = "SPY"
            Dim res As String
            ' Sixteen days back to yesterday gives a fifteen-day span.
            Dim FromDate = Today.AddDays(-16)
            Dim ToDate = Today().AddDays(-1)
            If Not Licensing.IsLicenseValid Then Return msg

            Try
                Dim url As String = publicvars.mainurlforapisetting & "CustomBeta/" & Symbol.Trim & "/" & symbol_Benchmark.Trim & "/" & ReturnPeriod.Trim & "/" & Year(FromDate) & "-" & Month(FromDate) & "-" & Day(FromDate) & "/" & Year(ToDate) & "-" & Month(ToDate) & "-" & Day(ToDate)
                res = WebClientAlternative_string(url, True, True)

                Return GeneralFunctions.FormatResult(res)

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' Same request with a thirty-day window.
        ''' </summary>
        Public Shared Function CustomBetaThirtyDays(ByVal Symbol As String, Optional ByVal symbol_Benchmark As String = "SPY") As Object

            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Dim client As New Net.WebClient
            Dim ReturnPeriod As String = "daily"
            If symbol_Benchmark = "" Then symbol_Benchmark = "SPY"
            Dim res As String
            ' From 31 days back to yesterday gives a thirty-day span.
            Dim FromDate = Today.AddDays(-31)
            Dim ToDate = Today().AddDays(-1)
            If Not Licensing.IsLicenseValid Then Return msg

            Try
                Dim url As String = publicvars.mainurlforapisetting & "CustomBeta/" & Symbol.Trim & "/" & symbol_Benchmark.Trim & "/" & ReturnPeriod.Trim & "/" & Year(FromDate) & "-" & Month(FromDate) & "-" & Day(FromDate) & "/" & Year(ToDate) & "-" & Month(ToDate) & "-" & Day(ToDate)
                res = WebClientAlternative_string(url, True, True)

                Return GeneralFunctions.FormatResult(res)

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' Same request, but the three-month window is counted in days rather than calendar months.
        ''' </summary>
        Public Shared Function CustomBetaThreeMonths(ByVal Symbol As String, Optional ByVal symbol_Benchmark As String = "SPY") As Object

            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Dim client As New Net.WebClient
            Dim ReturnPeriod As String = "daily"
            If symbol_Benchmark = "" Then symbol_Benchmark = "SPY"
            Dim res As String
            ' From 91 days back to yesterday gives 90 days, whatever the lengths of the months
            ' involved.
            Dim FromDate = Today.AddDays(-91)
            Dim ToDate = Today().AddDays(-1)
            If Not Licensing.IsLicenseValid Then Return msg

            Try
                Dim url As String = publicvars.mainurlforapisetting & "CustomBeta/" & Symbol.Trim & "/" & symbol_Benchmark.Trim & "/" & ReturnPeriod.Trim & "/" & Year(FromDate) & "-" & Month(FromDate) & "-" & Day(FromDate) & "/" & Year(ToDate) & "-" & Month(ToDate) & "-" & Day(ToDate)
                res = WebClientAlternative_string(url, True, True)

                Return GeneralFunctions.FormatResult(res)

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' Same request with a six-month window. The benchmark default is applied before
        ''' ReturnPeriod is set, which does not change the URL.
        ''' </summary>
        Public Shared Function CustomBetaSixMonths(ByVal Symbol As String, Optional ByVal symbol_Benchmark As String = "SPY") As Object

            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Dim client As New Net.WebClient
            If symbol_Benchmark = "" Then symbol_Benchmark = "SPY"
            Dim ReturnPeriod As String = "daily"
            Dim res As String
            ' From 181 days back to yesterday gives a 180-day span.
            Dim FromDate = Today.AddDays(-181)
            Dim ToDate = Today().AddDays(-1)
            If Not Licensing.IsLicenseValid Then Return msg

            Try
                Dim url As String = publicvars.mainurlforapisetting & "CustomBeta/" & Symbol.Trim & "/" & symbol_Benchmark.Trim & "/" & ReturnPeriod.Trim & "/" & Year(FromDate) & "-" & Month(FromDate) & "-" & Day(FromDate) & "/" & Year(ToDate) & "-" & Month(ToDate) & "-" & Day(ToDate)
                res = WebClientAlternative_string(url, True, True)

                Return GeneralFunctions.FormatResult(res)

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' Same request with a nine-month window.
        ''' </summary>
        Public Shared Function CustomBetaNineMonths(ByVal Symbol As String, Optional ByVal symbol_Benchmark As String = "SPY") As Object

            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Dim client As New Net.WebClient
            Dim ReturnPeriod As String = "daily"
            If symbol_Benchmark = "" Then symbol_Benchmark = "SPY"
            Dim res As String
            ' From 271 days back to yesterday gives a 270-day span.
            Dim FromDate = Today.AddDays(-271)
            Dim ToDate = Today().AddDays(-1)
            If Not Licensing.IsLicenseValid Then Return msg

            Try
                Dim url As String = publicvars.mainurlforapisetting & "CustomBeta/" & Symbol.Trim & "/" & symbol_Benchmark.Trim & "/" & ReturnPeriod.Trim & "/" & Year(FromDate) & "-" & Month(FromDate) & "-" & Day(FromDate) & "/" & Year(ToDate) & "-" & Month(ToDate) & "-" & Day(ToDate)
                res = WebClientAlternative_string(url, True, True)

                Return GeneralFunctions.FormatResult(res)

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' The only beta function whose return period is a parameter. It goes into the URL where
        ''' the others place the fixed "daily".
        ''' </summary>
        Public Shared Function CustomBetaOneYear(ByVal Symbol As String, Optional ByVal symbol_Benchmark As String = "SPY", Optional ByVal ReturnPeriod As String = "daily") As Object

            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Dim client As New Net.WebClient
            If symbol_Benchmark = "" Then symbol_Benchmark = "SPY"
            ' An empty or Nothing return period falls back to "daily". Any other value is only
            ' trimmed and is sent as given, with no check here.
            If ReturnPeriod = "" Then ReturnPeriod = "daily"
            Dim res As String
            ' From 366 days back to yesterday gives a 365-day span, counted in days like the
            ' shorter windows.
            Dim FromDate = Today.AddDays(-366)
            Dim ToDate = Today().AddDays(-1)
            If Not Licensing.IsLicenseValid Then Return msg

            Try
                ' Same URL layout as the other beta functions, except that the caller's return
                ' period fills the third segment.
                Dim url As String = publicvars.mainurlforapisetting & "CustomBeta/" & Symbol.Trim & "/" & symbol_Benchmark.Trim & "/" & ReturnPeriod.Trim & "/" & Year(FromDate) & "-" & Month(FromDate) & "-" & Day(FromDate) & "/" & Year(ToDate) & "-" & Month(ToDate) & "-" & Day(ToDate)
                res = WebClientAlternative_string(url, True, True)

                Return GeneralFunctions.FormatResult(res)

            Catch ex As Exception

                Return "NA"

            End Try

        End Function

    End Class

End Class
