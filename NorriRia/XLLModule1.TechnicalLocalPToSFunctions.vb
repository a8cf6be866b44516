' Exposes technical-analysis worksheet functions to Excel, and each one is a thin wrapper that
' follows the same sequence. A call first checks the licence and returns msg unchanged when that
' check fails. It then fills blank text parameters with per-function defaults and converts them
' with CInt. Inside a Try block it calls TechnicalCommonMethods.SetupEnvForSingle, hands the
' inputs to the matching TechnicalIndicatorFunctions routine, transposes the result through
' Excel's WorksheetFunction and copies it into a zero-based Double(,) returned to the caller. Any
' exception raised along that path, including bad parameter text, is turned into the string "NA"
' rather than an Excel error value.
Imports Excel = Microsoft.Office.Interop.Excel
Imports NorriRia.Common
Imports System.Net.Http
Imports Newtonsoft.Json


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    Partial Friend Class XLLContainer
        ''' <summary>
        ''' Series1 and Series2 are passed straight through as Object, so ranges or arrays reach
        ''' Corel without any shape check here. TimePeriod arrives as text so that a blank argument
        ''' can be detected and replaced.
        ''' </summary>
        Public Shared Function TFL_PearsonsCorrelationCoefficient(ByVal Series1 As Object, ByVal Series2 As Object, Optional ByVal TimePeriod As String = "30") As Object

            ' The licence check comes before any parsing or Excel access, so an unlicensed call
            ' does no further work and returns msg as is, not "NA".
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            ' An omitted argument already takes "30" from the Optional default. This branch covers
            ' a caller passing an empty string or an empty cell, which would otherwise make CInt
            ' fail and yield "NA".
            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = "30"
            End If
            Dim retcorel As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                ' SetupEnvForSingle runs before every indicator call in this file, so whatever it
                ' prepares is in place before the indicator routine runs; keep this order if calls
                ' are added.
                TechnicalCommonMethods.SetupEnvForSingle()
                ' CInt parses the text and rounds it, so "30" gives 30 and "30.6" gives 31, while
                ' "abc" throws InvalidCastException and lands in the Catch.
                retcorel = TechnicalIndicatorFunctions.Corel(Series1, Series2, CInt(TimePeriod))
                ' Transpose turns the indicator output into a 1-based two-dimensional array; for
                ' example, a one-dimensional result of 5 values becomes a 5-by-1 array with upper
                ' bounds 5 and 1.
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retcorel)
                ' The implicit cast requires a two-dimensional array, so a scalar or
                ' one-dimensional result throws here and is reported as "NA".
                Dim resArray As Object(,) = res
                ' Because the transposed array starts at index 1, each upper bound equals that
                ' dimension's length, so subtracting 1 gives zero-based upper bounds of the same
                ' size: upper bounds 5 and 1 become Double(4, 0), again 5 rows by 1 column.
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                ' Array.Copy walks both arrays in row-major order from their first elements,
                ' regardless of their differing lower bounds, and unboxes each Object into a
                ' Double. An element that is not a Double, such as text, makes the copy throw,
                ' which also ends in "NA".
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                ' The exception is discarded, so the cell shows the text "NA" with no indication
                ' of which step failed.
                Return "NA"
            End Try

        End Function
        Public Shared Function TFL_RateOfChange(ByVal Series As Object, Optional ByVal TimePeriod As String = "10") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            If String.IsNullOrEmpty(TimePeriod) Then
                ' Assigning the Integer 10 to the String parameter converts it implicitly to "10",
                ' matching the Optional default, so CInt later reads 10.
                TimePeriod = 10
            End If
            Dim retrateOfChan As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                ' RateOfChange receives the raw Series object and the parsed period. Its result
                ' goes through the same transpose-and-copy conversion as the other wrappers, so
                ' every element must be numeric.
                retrateOfChan = TechnicalIndicatorFunctions.RateOfChange(Series, CInt(TimePeriod))
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retrateOfChan)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Same shape as TFL_RateOfChange, differing only in calling RateOfChanger; a blank
        ''' TimePeriod also falls back to 10.
        ''' </summary>
        Public Shared Function TFL_RateOfChangeRatio(ByVal Series As Object, Optional ByVal TimePeriod As String = "10") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = 10
            End If
            Dim retrateOfChanger As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                retrateOfChanger = TechnicalIndicatorFunctions.RateOfChanger(Series, CInt(TimePeriod))
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retrateOfChanger)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Wraps RateOfChanger100 with the same default period of 10 and the same "NA" result for
        ''' any failure in parsing, in the indicator or in the conversion.
        ''' </summary>
        Public Shared Function TFL_RateOfChangeRatio100Scale(ByVal Series As Object, Optional ByVal TimePeriod As String = "10") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = 10
            End If
            Dim retrateOfChanger100 As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                retrateOfChanger100 = TechnicalIndicatorFunctions.RateOfChanger100(Series, CInt(TimePeriod))
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retrateOfChanger100)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Wraps RateOfChangep. A TimePeriod such as "0" or "-3" is not rejected here and is passed
        ''' on for RateOfChangep to handle.
        ''' </summary>
        Public Shared Function TFL_RateOfChangePercentage(ByVal Series As Object, Optional ByVal TimePeriod As String = "10") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = 10
            End If
            Dim retratechanp As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                retratechanp = TechnicalIndicatorFunctions.RateOfChangep(Series, CInt(TimePeriod))
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retratechanp)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Wraps RSI with a default period of 14. The default is applied both through Optional and
        ''' through the blank-string branch below, so both must be changed together.
        ''' </summary>
        Public Shared Function TFL_RelativeStrengthIndex(ByVal Series As Object, Optional ByVal TimePeriod As String = "14") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = 14
            End If
            Dim retrsi As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                ' CInt("14") gives 14, and a value such as "14.5" rounds to the nearest even
                ' integer, 14, under banker's rounding.
                retrsi = TechnicalIndicatorFunctions.RSI(Series, CInt(TimePeriod))
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retrsi)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Candlestick-pattern wrappers such as this one take only Data, so there is no default
        ''' handling. The whole Data object is passed to Rickshaw, and its result is converted like
        ''' the indicator outputs.
        ''' </summary>
        Public Shared Function TFL_RickshawMan(ByVal Data As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Dim retrick As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                retrick = TechnicalIndicatorFunctions.Rickshaw(Data)
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retrick)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Same Data-only pattern as TFL_RickshawMan, calling risefall3. Data is not validated
        ''' here, so a wrong layout only surfaces as an exception and "NA".
        ''' </summary>
        Public Shared Function TFL_Rising_FallingThreeMethods(ByVal Data As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Dim retrf3M As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                retrf3M = TechnicalIndicatorFunctions.risefall3(Data)
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retrf3M)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Wraps SMA with a default period of 14; the period must parse as a number or the call
        ''' returns "NA".
        ''' </summary>
        Public Shared Function TFL_SimpleMovingAverage(ByVal Series As Object, Optional ByVal TimePeriod As String = "14") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = 14
            End If
            Dim retsma As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                retsma = TechnicalIndicatorFunctions.SMA(Series, CInt(TimePeriod))
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retsma)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Takes one Data object plus five text parameters, each with its own default: fast K 5,
        ''' slow K 3, slow D 3, and "0" for both MA types.
        ''' </summary>
        Public Shared Function TFL_StochasticOscillator(ByVal Data As Object, Optional ByVal FastKPeriod As String = "5", Optional ByVal SlowKPeriod As String = "3", Optional ByVal SlowKMAType As String = "0", Optional ByVal SlowDPeriod As String = "3", Optional ByVal SlowDMAType As String = "0") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            ' Each parameter is defaulted independently, so a caller can blank out one argument
            ' and keep explicit values for the others.
            If String.IsNullOrEmpty(FastKPeriod) Then
                FastKPeriod = "5"
            End If
            If String.IsNullOrEmpty(SlowKPeriod) Then
                SlowKPeriod = "3"
            End If
            If String.IsNullOrEmpty(SlowKMAType) Then
                SlowKMAType = "0"
            End If
            If String.IsNullOrEmpty(SlowDPeriod) Then
                SlowDPeriod = "3"
            End If
            If String.IsNullOrEmpty(SlowDMAType) Then
                SlowDMAType = "0"
            End If
            Dim retstoch As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                ' All five values are converted with CInt in argument order before stoch runs. The
                ' first one that fails to parse throws, and the whole call returns "NA" even if
                ' the rest are valid.
                retstoch = TechnicalIndicatorFunctions.stoch(Data, CInt(FastKPeriod), CInt(SlowKPeriod), CInt(SlowKMAType), CInt(SlowDPeriod), CInt(SlowDMAType))
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retstoch)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' The fast variant takes three text parameters with defaults fast K 5, fast D 3 and MA
        ''' type "0", applied both by Optional and by the blank checks.
        ''' </summary>
        Public Shared Function TFL_StochasticFast(ByVal Data As Object, Optional ByVal FastKPeriod As String = "5", Optional ByVal FastDPeriod As String = "3", Optional ByVal FastDMAType As String = "0") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            If String.IsNullOrEmpty(FastKPeriod) Then
                FastKPeriod = "5"
            End If
            If String.IsNullOrEmpty(FastDPeriod) Then
                FastDPeriod = "3"
            End If
            If String.IsNullOrEmpty(FastDMAType) Then
                FastDMAType = "0"
            End If
            Dim retstochfast As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                ' stochfast receives Data and the three integers in the order K period, D period,
                ' MA type, so reordering the CInt arguments would pass the values to the wrong
                ' positions.
                retstochfast = TechnicalIndicatorFunctions.stochfast(Data, CInt(FastKPeriod), CInt(FastDPeriod), CInt(FastDMAType))
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retstochfast)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Combines a base period of 14 with fast K 15, fast D 3 and MA type "0". These defaults
        ''' differ from TFL_StochasticFast, where fast K defaults to 5.
        ''' </summary>
        Public Shared Function TFL_StochasticRelativeStrengthIndex(ByVal Series As Object, Optional ByVal TimePeriod As String = "14", Optional ByVal FastKPeriod As String = "15", Optional ByVal FastDPeriod As String = "3", Optional ByVal FastDMAType As String = "0") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = "14"
            End If
            If String.IsNullOrEmpty(FastKPeriod) Then
                FastKPeriod = "15"
            End If
            If String.IsNullOrEmpty(FastDPeriod) Then
                FastDPeriod = "3"
            End If
            If String.IsNullOrEmpty(FastDMAType) Then
                FastDMAType = "0"
            End If
            Dim retstochrsi As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                ' stochrsi gets Series followed by the four parsed integers in declaration order.
                ' A failure in any one of them returns "NA".
                retstochrsi = TechnicalIndicatorFunctions.stochrsi(Series, CInt(TimePeriod), CInt(FastKPeriod), CInt(FastDPeriod), CInt(FastDMAType))
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retstochrsi)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Defaults are a period of 5 and an Nbdev of 1. Nbdev is also parsed with CInt, so it
        ''' reaches StandardDeviation as a whole number: "2" gives 2, and "1.5" also gives 2 after
        ''' rounding.
        ''' </summary>
        Public Shared Function TFL_StandardDeviationOverPeriod(ByVal Series As Object, Optional ByVal TimePeriod As String = "5", Optional ByVal Nbdev As String = "1") As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = "5"
            End If
            If String.IsNullOrEmpty(Nbdev) Then
                Nbdev = "1"
            End If
            Dim retstd As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                retstd = TechnicalIndicatorFunctions.StandardDeviation(Series, CInt(TimePeriod), CInt(Nbdev))
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retstd)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Pattern wrapper taking only Data. The SeparatingLines output goes through the same
        ''' transpose and 1-based to 0-based copy, so a result of n values comes back as an n-by-1
        ''' Double array.
        ''' </summary>
        Public Shared Function TFL_SeparatingLines(ByVal Data As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Dim retSL As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                retSL = TechnicalIndicatorFunctions.SeparatingLines(Data)
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retSL)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Wraps ShootingStar with no parameters beyond Data. A licence failure returns msg, and
        ''' any later failure returns "NA".
        ''' </summary>
        Public Shared Function TFL_ShootingStar(ByVal Data As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Dim retshstar As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                retshstar = TechnicalIndicatorFunctions.ShootingStar(Data)
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retshstar)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Wraps ShortLineCandle in the same way, so the cell receives the converted Double array,
        ''' msg or "NA".
        ''' </summary>
        Public Shared Function TFL_ShortLineCandle(ByVal Data As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Dim retlc As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                retlc = TechnicalIndicatorFunctions.ShortLineCandle(Data)
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retlc)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' The last pattern wrapper, calling StalledPattern on Data with the shared setup,
        ''' transpose and copy steps.
        ''' </summary>
        Public Shared Function TFL_StalledPattern(ByVal Data As Object) As Object

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Dim retsp As Object
            Try
                Dim xlApp As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim currentCell As Excel.Range = TryCast(xlApp.Selection, Excel.Range)
                Dim selectedCells As Excel.Range = currentCell
                TechnicalCommonMethods.SetupEnvForSingle()
                ' StalledPattern receives Data unchanged, so any range or array shape it accepts
                ' must also survive the two-dimensional cast that follows.
                retsp = TechnicalIndicatorFunctions.StalledPattern(Data)
                Dim res As Object = xlApp.WorksheetFunction.Transpose(retsp)
                Dim resArray As Object(,) = res
                Dim array2 As Double(,) = New Double(resArray.GetUpperBound(0) - 1, resArray.GetUpperBound(1) - 1) {}
                Array.Copy(resArray, array2, resArray.Length)
                Return array2
            Catch ex As Exception
                ' As elsewhere, the exception detail is dropped and the string "NA" is returned.
                Return "NA"
            End Try

        End Function
    End Class
End Class
