' Wraps indicator routines as Excel worksheet functions. Each one checks the license, gets the
' running Excel application from AddinModule.CurrentInstance, calls
' TechnicalCommonMethods.SetupEnvForSingle, and passes its arguments to one
' TechnicalIndicatorFunctions routine. The routine's result goes through Excel's
' WorksheetFunction.Transpose and is copied from Object(,) into a zero-based Double(,), which
' becomes the cell result. Period and factor arguments are declared as String, and an empty one is
' replaced by a default before CInt or CDbl. Any exception after the license check is caught and
' reported only as the text "NA".
Imports Microsoft.Office.Core
Imports System.Web
Imports NorriRia.Utilities
Imports System.Math
Imports MathNet.Numerics

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    #Region " Add-in Express XLL Module "

    ' CONX
    Partial Friend Class XLLContainer


        ' TFL_StickSandwich
        Public Shared Function TFL_StickSandwich(ByVal Data) 
            ' An invalid license returns at once with whatever msg holds, so the cell shows that
            ' value instead of "NA", and neither Excel nor the indicator routine is touched.
            If Not Licensing.IsLicenseValid() Then Return msg

            ' With no type given, result is Object and holds the routine's return value
            ' late-bound; its shape is first tested when Transpose and the Object(,) cast run on
            ' it.
            Dim result

            ' The Try starts before the Excel handle is fetched, so a failure in fetching the
            ' handle, the indicator or any array step ends in the same "NA" result.
            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                ' If AddinModule.CurrentInstance is Nothing, reading ExcelApp throws a
                ' NullReferenceException, which the Catch below turns into "NA".
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                ' Selection is the user's current selection, not the cell that holds the formula.
                ' TryCast gives Nothing when something other than cells is selected, so no
                ' exception is raised here.
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                ' In every function here this call comes after the Excel handle is obtained and
                ' before the indicator routine, so the routine always runs after this setup.
                TechnicalCommonMethods.SetupEnvForSingle()

                result = TechnicalIndicatorFunctions.StickSandwitch(Data)

                Dim ret As Object

                ' Transpose runs through Excel itself, so result must be something Excel accepts
                ' as an array argument; the Object it returns is then required to be
                ' two-dimensional.
                ret = xlApp.WorksheetFunction.Transpose(result)

                ' If Transpose returns a scalar or a one-dimensional array, CType throws here, and
                ' the caller gets "NA".
                Dim values As Object(,) = CType(ret, Object(,))

                ' Each upper bound minus one, used as the new upper bound, keeps the element count
                ' when the source is 1-based. For example, bounds 1..20 by 1..1 give Double(19,
                ' 0), which is still 20 rows by 1 column.
                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                ' Array.Copy reads both arrays in row-major order and converts each boxed element
                ' to Double. An element that cannot be converted, such as text, throws and ends in
                ' "NA".
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                ' The exception object is dropped, so the cell shows only the text "NA", and
                ' nothing here keeps the cause.
                Return "NA"
            End Try

        End Function

        ' TFL_TripleExponentialMovingAverage
        Public Shared Function TFL_TripleExponentialMovingAverage(ByVal Series As Object, Optional ByVal TimePeriod As String = "30") 
            If Not Licensing.IsLicenseValid() Then Return msg

            ' Only an empty string takes this path, because an omitted argument already gets the
            ' Optional "30". Assigning the Integer 30 stores the text "30" in the String
            ' parameter, and CInt reads it back below.
            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = 30
            End If
            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' CInt rounds halves to the nearest even number, so "30.5" becomes 30 and "31.5"
                ' becomes 32. Non-numeric text throws inside the Try and gives "NA".
                result = TechnicalIndicatorFunctions.TEMA1(Series, CInt(TimePeriod))

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_TripleExponentialMovingAverageT3
        Public Shared Function TFL_TripleExponentialMovingAverageT3(ByVal Series As Object, Optional ByVal TimePeriod As String = "5", Optional ByVal VFactor As String = "0.7") 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            ' dvolFactor is used only when VFactor is blank, and its value matches the Optional
            ' default "0.7".
            Dim dvolFactor As Double = 0.7


            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = 5
            End If

            If String.IsNullOrEmpty(VFactor) Then
                ' The Double is turned into text to fit the String parameter, and CDbl parses it
                ' back below, so a blank VFactor ends up as 0.7.
                VFactor = dvolFactor
            End If
            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' Both conversions happen inside the Try: with the defaults, TimePeriod "5"
                ' becomes 5 and VFactor "0.7" becomes 0.7. Bad text in either argument gives "NA".
                result = TechnicalIndicatorFunctions.T31(Series, CInt(TimePeriod), CDbl(VFactor))

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_TriangularMovingAverage
        Public Shared Function TFL_TriangularMovingAverage(ByVal Series As Object, Optional ByVal TimePeriod As String = "30") 
            If Not Licensing.IsLicenseValid() Then Return msg

            ' A blank TimePeriod falls back to 30, the same as the Optional default, so passing ""
            ' and leaving the argument out lead to the same CInt value.
            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = 30
            End If
            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' TimePeriod is converted only here, inside the Try, so a non-numeric period
                ' returns "NA" rather than an Excel error.
                result = TechnicalIndicatorFunctions.TRIMA1(Series, CInt(TimePeriod))

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_TimeSeriesForecast
        Public Shared Function TFL_TimeSeriesForecast(ByVal Series As Object, Optional ByVal TimePeriod As String = "14") 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            ' Here the fallback is assigned as the string "14", so no number-to-text conversion
            ' happens before CInt.
            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = "14"
            End If

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' With a blank period this call receives 14; a period such as "14.5" becomes 14,
                ' because CInt rounds half to even.
                result = TechnicalIndicatorFunctions.TimeSeriesForecast(Series, CInt(TimePeriod))

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_Takuri
        Public Shared Function TFL_Takuri(ByVal Data) 
            ' From here on, each function takes only Data, declared without a type. Whatever Excel
            ' passes, whether a range, an array or a scalar, arrives as Object and goes to the
            ' routine unchanged.
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' These single-argument functions have no period or factor conversion, so failures
                ' can come only from the Excel handle, the routine, Transpose or the two array
                ' steps.
                result = TechnicalIndicatorFunctions.Takuri(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_TasukiGap
        Public Shared Function TFL_TasukiGap(ByVal Data) 
            ' An unlicensed call returns before SetupEnvForSingle, so that setup runs only for
            ' licensed calls.
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' All steps after this call are the same as in TFL_StickSandwich, and only the
                ' routine differs. A change to the conversion must be repeated in every function
                ' of this file.
                result = TechnicalIndicatorFunctions.TasukiGap(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_ThrustingPattern
        Public Shared Function TFL_ThrustingPattern(ByVal Data) 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' The routine this function calls is TechnicalIndicatorFunctions.Thursting, not a
                ' routine named after the worksheet function.
                result = TechnicalIndicatorFunctions.Thursting(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_TristarPattern
        Public Shared Function TFL_TristarPattern(ByVal Data) 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' If Tristar returns a non-array value, Transpose or the Object(,) cast fails, and
                ' the cell shows "NA".
                result = TechnicalIndicatorFunctions.Tristar(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_TypicalPrice
        Public Shared Function TFL_TypicalPrice(ByVal Data) 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' This function uses the same wrapper as the pattern functions, so its result is
                ' copied into Double(,) in the same way and cannot hold text.
                result = TechnicalIndicatorFunctions.TypicalPrice(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_TwoCrows
        Public Shared Function TFL_TwoCrows(ByVal Data) 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' Worked size: if Transpose gives bounds 1..1 by 1..250, values2 is Double(0,
                ' 249), 250 cells filled in the same order.
                result = TechnicalIndicatorFunctions.TwoCrows(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_ThreeInsideUpDown
        Public Shared Function TFL_ThreeInsideUpDown(ByVal Data) 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' result is passed straight into Transpose, and nothing in this function checks
                ' its length against the length of Data.
                result = TechnicalIndicatorFunctions.ThreeInsideUpDown(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_ThreeLineStrike
        Public Shared Function TFL_ThreeLineStrike(ByVal Data) 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' Any element in the transposed result that cannot become a Double makes the whole
                ' call return "NA" instead of a partly filled array.
                result = TechnicalIndicatorFunctions.ThreeLineStrike(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_ThreeOutsideUpDown
        Public Shared Function TFL_ThreeOutsideUpDown(ByVal Data) 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' Like every function here, this one returns one of three kinds of value: msg, the
                ' string "NA" or a Double(,).
                result = TechnicalIndicatorFunctions.ThreeOutsideUpDown(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_ThreeStarsInTheSouth
        Public Shared Function TFL_ThreeStarsInTheSouth(ByVal Data) 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' The Excel handle fetched above is used only for WorksheetFunction.Transpose, so
                ' this call and the Transpose call are the only points where work is done.
                result = TechnicalIndicatorFunctions.ThreeStarsInTheSouth(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_ThreeAdvancingWhiteSoldiers
        Public Shared Function TFL_ThreeAdvancingWhiteSoldiers(ByVal Data) 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' Data goes through without conversion, so any check on its size or content
                ' happens inside ThreeAdvancingWhiteSoldiers, not in this function.
                result = TechnicalIndicatorFunctions.ThreeAdvancingWhiteSoldiers(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_TrueRange
        Public Shared Function TFL_TrueRange(ByVal Data) 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' The routine here is TechnicalIndicatorFunctions.TRANGE. Its output follows the
                ' same path through Transpose and Double(,) as the pattern functions.
                result = TechnicalIndicatorFunctions.TRANGE(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_UpDownGapSideBySideWhiteLines
        Public Shared Function TFL_UpDownGapSideBySideWhiteLines(ByVal Data) 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' The routine this function calls is TechnicalIndicatorFunctions.UpSideLine, not a
                ' routine named after the worksheet function.
                result = TechnicalIndicatorFunctions.UpSideLine(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ' TFL_UniqueThreeRiver
        Public Shared Function TFL_UniqueThreeRiver(ByVal Data) 
            If Not Licensing.IsLicenseValid() Then Return msg

            Dim result

            Try

                Dim xlApp As Microsoft.Office.Interop.Excel._Application
                xlApp = AddinModule.CurrentInstance.ExcelApp

                Dim rCaller As Microsoft.Office.Interop.Excel.Range
                rCaller = TryCast(xlApp.Selection, Microsoft.Office.Interop.Excel.Range)

                Dim r As Microsoft.Office.Interop.Excel.Range
                r = rCaller

                TechnicalCommonMethods.SetupEnvForSingle()

                ' The routine here is Unique3River. As above, a failure in it or in any later step
                ' ends in the Catch below.
                result = TechnicalIndicatorFunctions.Unique3River(Data)

                Dim ret As Object

                ret = xlApp.WorksheetFunction.Transpose(result)

                Dim values As Object(,) = CType(ret, Object(,))

                Dim values2 As Double(,) = New Double(values.GetUpperBound(0) - 1, values.GetUpperBound(1) - 1) {}
                Array.Copy(values, values2, CType(values.Length, Integer))

                Return values2


            Catch ex As Exception
                ' As in the other functions, only the text "NA" reaches the cell, and the
                ' exception is not kept.
                Return "NA"
            End Try

        End Function

     End Class
    #End Region

End Class
