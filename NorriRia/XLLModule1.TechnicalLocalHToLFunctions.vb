' Exposes candlestick-pattern and technical-indicator calculations as worksheet functions of the
' XLL module, each wrapping one routine of TechnicalIndicatorFunctions. Every function runs the
' same steps in the same order: check the licence, call TechnicalCommonMethods.SetupEnvForSingle,
' run the calculation, turn the result round with Excel's Transpose, then copy it into a
' zero-based Double array for the cell. The functions keep no state of their own; they share only
' the add-in's Excel instance and the licence message. Any failure after the licence check comes
' back as the text "NA". The two moving-window functions take their period as text and fall back
' to a default when it is empty.
Imports Microsoft.VisualBasic
Imports System
Imports Microsoft.Office.Interop
Imports NorriRia.AddinModule
Imports System.Runtime.CompilerServices
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Worksheet entry point for the hammer calculation. Data is passed unchanged to
        ''' TechnicalIndicatorFunctions.Hammer, so the formula must supply whatever shape that
        ''' routine accepts.
        ''' </summary>
        Public Shared Function TFL_Hammer(Data As Object) As Object
            ' The licence check sits before the Try. An invalid licence therefore returns the
            ' shared msg value rather than "NA", and no Excel or calculation calls are made.
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                ' The Excel application comes from the add-in's running instance, and its
                ' WorksheetFunction object is used later for the transpose.
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                ' TryCast gives Nothing instead of throwing when the selection is not a cell
                ' range, for example a chart or a shape.
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                ' Environment setup must come before the calculation call, and every function in
                ' this class keeps that order.
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.Hammer(Data)
                ' The result is turned round with Excel's own worksheet function, which returns
                ' arrays whose lower bounds are 1. A one-dimensional result of five values becomes
                ' a 5-by-1 array, that is, a column.
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                ' This assignment needs a two-dimensional array. If Transpose returns anything
                ' else, the conversion throws and the Catch reports "NA".
                Dim arrOfStrings2(,) As Object = ArrData
                ' Because Excel's arrays start at 1, each upper bound minus one gives the same
                ' count in a zero-based array. A 5-by-1 result has upper bounds 5 and 1, which
                ' gives arr2(4, 0): five rows and one column.
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                ' Array.Copy walks both arrays in row-major order from their first elements, so
                ' arrays of the same shape keep every value in place. An element that cannot
                ' become a Double, such as text, makes the copy throw and ends in "NA".
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                ' Any failure is returned as the plain text "NA" rather than as an Excel error
                ' value, and the exception detail is dropped. This covers the calculation, the
                ' transpose, the cast and the copy.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Follows the same pipeline as TFL_Hammer, with the calculation handed to HangingMan. The
        ''' returned grid is sized from the transposed result, not from the size of Data.
        ''' </summary>
        Public Shared Function TFL_HangingMan(Data As Object) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.HangingMan(Data)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                ' The return type is Object so that one function can hand back either this Double
                ' grid or the text of msg or "NA".
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Wraps HaramiPattern in the shared licence, setup, transpose and copy steps.
        ''' </summary>
        Public Shared Function TFL_HaramiPattern(Data As Object) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.HaramiPattern(Data)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                ' The sizing reads both upper bounds, so a transposed result with more than one
                ' column is kept whole rather than cut to a single column.
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' The worksheet name ends in CrossPattern, while the routine it calls is HaramiCross.
        ''' </summary>
        Public Shared Function TFL_HaramiCrossPattern(Data As Object) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.HaramiCross(Data)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                ' Text is returned here even though the success path yields numbers, so a cell can
                ' show a mix of numeric grids and "NA".
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Exposes the HighWave routine under the name TFL_HighWaveCandle.
        ''' </summary>
        Public Shared Function TFL_HighWaveCandle(Data As Object) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.HighWave(Data)
                ' Transpose runs through the live Excel instance, so this function depends on the
                ' add-in having a current ExcelApp.
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Calls the routine spelled Hikake; the worksheet name and the routine name differ in
        ''' spelling.
        ''' </summary>
        Public Shared Function TFL_HikkakePattern(Data As Object) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.Hikake(Data)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                ' Copying by total Length moves every element of the transposed grid. For a 3-by-2
                ' grid, that is all six values.
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Calls the routine spelled HomingPigieon from the function TFL_HomingPigeon.
        ''' </summary>
        Public Shared Function TFL_HomingPigeon(Data As Object) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.HomingPigieon(Data)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                ' The "NA" text covers a bad Data shape as well as a failed calculation, so
                ' callers cannot tell the two apart.
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Series has no declared type, so it is an Object and is passed straight to HTTrendLine.
        ''' </summary>
        Public Shared Function TFL_HTTrendLine(Series) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.HTTrendLine(Series)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                ' When the result is a single value per row, the second dimension gives 1 - 1 = 0,
                ' which means one column.
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Exposes DCPeriod, a one-argument routine that takes only the series.
        ''' </summary>
        Public Shared Function TFL_HilbertTransformDominantCyclePeriod(Series) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                ' No period or other setting is passed here, so the routine's own behaviour
                ' decides the window.
                Dim retData As Object = TechnicalIndicatorFunctions.DCPeriod(Series)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Exposes DCPhase with the same single-series pipeline as the dominant-cycle period.
        ''' </summary>
        Public Shared Function TFL_HilbertTransformDominantCyclePhase(Series) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.DCPhase(Series)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Exposes DCPhasor. Its transposed result is copied with both dimensions intact, whatever
        ''' number of columns it has.
        ''' </summary>
        Public Shared Function TFL_HilbertTransformPhasorComponents(Series) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.DCPhasor(Series)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                ' The bounds come from the transposed array, so a result with more than one series
                ' is sized as a grid, not as a column.
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Exposes DCSine through the shared pipeline.
        ''' </summary>
        Public Shared Function TFL_HilbertTransformSineWave(Series) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.DCSine(Series)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                ' The array is returned zero-based, as built here, not with Excel's 1-based
                ' bounds.
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Exposes HTTrendMode. Its values are copied as Doubles, so any flag it produces reaches
        ''' the cell as a number.
        ''' </summary>
        Public Shared Function TFL_HilbertTransformTrendvsCycleMode(Series) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.HTTrendMode(Series)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Wraps IdenticalThreeCrows in the shared pipeline, with Data passed unchanged.
        ''' </summary>
        Public Shared Function TFL_IdenticalThreeCrows(Data As Object) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.IdenticalThreeCrows(Data)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                ' Only the Double copy is returned; the intermediate Object array from Transpose
                ' is not exposed.
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Wraps InvertedHammer in the shared pipeline.
        ''' </summary>
        Public Shared Function TFL_InvertedHammer(Data As Object) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.InvertedHammer(Data)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Wraps InNeckPattern in the shared pipeline.
        ''' </summary>
        Public Shared Function TFL_InNeckPattern(Data As Object) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.InNeckPattern(Data)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Wraps the Kicking routine in the shared pipeline.
        ''' </summary>
        Public Shared Function TFL_Kicking(Data As Object) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.Kicking(Data)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' The worksheet name says Marubozu, but the routine called is KickingByLength.
        ''' </summary>
        Public Shared Function TFL_KickingMarubozu(Data As Object) As Object
            If Not Licensing.IsLicenseValid Then Return msg
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim lSelection As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = lSelection
                TechnicalCommonMethods.SetupEnvForSingle()
                Dim retData As Object = TechnicalIndicatorFunctions.KickingByLength(Data)
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' TimePeriod is taken as text and converted later with CInt inside the Try. Non-numeric
        ''' text such as "abc" therefore throws there and returns "NA" instead of reaching KAMA1.
        ''' </summary>
        Public Shared Function TFL_KaufmanAdaptiveMovingAverage(Series As Object, Optional TimePeriod As String = "30") As Object
            If Not Licensing.IsLicenseValid Then Return msg
            ' The Optional default covers an omitted argument only. This line also maps an
            ' explicitly empty string or Nothing to "30".
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = CStr(30)
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rng As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = rng
                TechnicalCommonMethods.SetupEnvForSingle()
                ' CInt rounds rather than truncates: "12.7" becomes 13 and "2.5" becomes 2. That
                ' integer is the window handed to KAMA1.
                Dim retData As Object = TechnicalIndicatorFunctions.KAMA1(Series, CInt(TimePeriod))
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Follows the same text-period pattern as the adaptive average, with "5" as the default
        ''' period.
        ''' </summary>
        Public Shared Function TFL_LinearRegression(Series As Object, Optional TimePeriod As String = "5") As Object
            If Not Licensing.IsLicenseValid Then Return msg
            ' Restores the default when the caller passes an empty string or Nothing, which the
            ' Optional value alone does not catch.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "5"
            Try
                Dim e As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rng As Excel.Range = TryCast(e.Selection, Excel.Range)
                Dim defaultRef As Excel.Range = rng
                TechnicalCommonMethods.SetupEnvForSingle()
                ' Calls the routine spelled LinerRegression with the rounded integer period, so
                ' "5" becomes 5.
                Dim retData As Object = TechnicalIndicatorFunctions.LinerRegression(Series, CInt(TimePeriod))
                Dim ArrData As Object = e.WorksheetFunction.Transpose(retData)
                Dim arrOfStrings2(,) As Object = ArrData
                Dim arr2(arrOfStrings2.GetUpperBound(0) - 1, arrOfStrings2.GetUpperBound(1) - 1) As Double
                Array.Copy(arrOfStrings2, arr2, arrOfStrings2.Length)
                Return arr2
            Catch ex As Exception
                ' A period that cannot be converted lands here as well, since the conversion
                ' happens inside the Try.
                Return "NA"
            End Try
        End Function

    End Class
End Class
