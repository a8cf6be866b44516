' Exposes technical indicators and candlestick pattern tests as worksheet functions, each a thin
' wrapper around one routine in TechnicalIndicatorFunctions. Every wrapper follows the same path:
' check the license, replace blank optional period or penetration text with its default, call
' TechnicalCommonMethods.SetupEnvForSingle, run the indicator, then reshape the result through
' Excel's Transpose into a zero-based Double matrix returned to the worksheet. No state is kept
' between calls; the only shared inputs are the license status and the Excel instance held by
' AddinModule.CurrentInstance. Any exception inside the Try body comes back as the plain text "NA"
' rather than an Excel error value.
Imports QuoteMedia.Streamer.Client
Imports AddinExpress.XL
Imports System.Dynamic
Imports MathNet.Numerics.Statistics
Imports NorriRia.Utilities
Imports System.Reflection.Emit
Imports System.Windows.Forms

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Balance of power takes only the price data and no tuning parameters, so the wrapper
        ''' passes Data straight through; the steps below are the template that every other function
        ''' in this class repeats.
        ''' </summary>
        Public Shared Function TFL_BalanceOfPower(ByVal Data As Object) As Object
            ' The license check runs before Excel is touched, so an unlicensed call returns the
            ' shared msg value without computing anything or reading the selection.
            If Not Licensing.IsLicenseValid() Then : Return msg : End If

            Try
                Dim objReturnValue As Object
                ' The running Excel application comes from the add-in's current instance and is
                ' needed twice: for the selection and for WorksheetFunction.Transpose further
                ' down.
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                ' Selection is taken as a Range here; if something else is selected, such as a
                ' shape, rngOutput is Nothing, which nothing below reads.
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    ' Each wrapper calls this setup directly before its indicator call; the code
                    ' here does not show what it configures, so new wrappers should keep the same
                    ' order.
                    TechnicalCommonMethods.SetupEnvForSingle()
                    objReturnValue = TechnicalIndicatorFunctions.BalanceOfPower(Data)
                    ' Transpose is asked of Excel so the indicator output comes back as a COM
                    ' two-dimensional array; a one-dimensional result of n values becomes a single
                    ' column of n rows, which is the shape Excel expects when the array is entered
                    ' down a column.
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    ' Arrays returned by Excel start at index 1, so subtracting 1 from each upper
                    ' bound gives a zero-based array of the same size: for a column Object(1 To
                    ' 100, 1 To 1) the bounds are 100 and 1, giving Double(99, 0), which holds 100
                    ' elements.
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    ' Array.Copy walks both arrays from their first element in storage order and
                    ' unboxes each Object into a Double; a cell that is empty or not numeric makes
                    ' the copy throw, which the Catch turns into "NA".
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                ' Every failure, whether bad input, a cast error or an indicator exception, ends
                ' here and is reported only as "NA"; the exception itself is not logged or
                ' rethrown.
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' The commodity channel index takes its look-back length as text so the worksheet can pass
        ''' it as typed; 14 is used when the argument is omitted.
        ''' </summary>
        Public Shared Function TFL_CommodityChannelIndex(ByVal Data As Object, Optional ByVal TimePeriod As String = "14") As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If
            ' An explicitly blank argument does not trigger the Optional default, so this line
            ' maps an empty string to the same "14" the signature would have supplied.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "14"

            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    ' CInt parses the text and rounds halves to even, so "14.5" becomes 14 and
                    ' "15.5" becomes 16; text that is not a number throws and the caller gets
                    ' "NA".
                    objReturnValue = TechnicalIndicatorFunctions.CommodityChannelIndex(Data, CInt(TimePeriod))
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' The Chande momentum wrapper works on a single Series rather than the full price data and
        ''' defaults its period to 14.
        ''' </summary>
        Public Shared Function TFL_ChandeMomentumOscillator(ByVal Series As Object, Optional ByVal TimePeriod As String = "14") As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If
            ' The integer 14 is converted to the string "14" on assignment, and CInt below parses
            ' it back, so the result matches the "14" default in the signature.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = 14
            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    ' The worksheet name says Oscillator while the routine called is
                    ' ChandeMomentumIndicator; the period is the only setting passed.
                    objReturnValue = TechnicalIndicatorFunctions.ChandeMomentumIndicator(Series, CInt(TimePeriod))
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Closing marubozu is a candlestick pattern test with no settings, so the wrapper forwards
        ''' Data alone and reshapes whatever the routine returns.
        ''' </summary>
        Public Shared Function TFL_ClosingMarubozu(ByVal Data As Object) As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If
            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    objReturnValue = TechnicalIndicatorFunctions.ClosingMarubozu(Data)
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Concealing baby swallow follows the same no-parameter pattern as the other candlestick
        ''' wrappers; only the routine called differs.
        ''' </summary>
        Public Shared Function TFL_ConcealingBabySwallow(ByVal Data As Object) As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If
            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    objReturnValue = TechnicalIndicatorFunctions.ConcealingBabySwallow(Data)
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Counterattack is another no-parameter candlestick wrapper; input shape checks, if any,
        ''' happen inside TechnicalIndicatorFunctions.CounterAttack.
        ''' </summary>
        Public Shared Function TFL_CounterAttack(ByVal Data As Object) As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If
            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    objReturnValue = TechnicalIndicatorFunctions.CounterAttack(Data)
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' The Chaikin accumulation/distribution line needs volume separately from the price data,
        ''' so both arguments are passed through unchanged and in this order.
        ''' </summary>
        Public Shared Function TFL_ChaikinA_DLine(ByVal Data As Object, ByVal Volume As Object) As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If
            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    objReturnValue = TechnicalIndicatorFunctions.ChaikinADLine(Data, Volume)
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' The Chaikin oscillator takes two period texts, fast defaulting to 3 and slow to 10;
        ''' nothing here checks that fast is shorter than slow.
        ''' </summary>
        Public Shared Function TFL_ChaikinA_DOscillator(ByVal Data As Object, ByVal Volume As Object, Optional ByVal fastperiod As String = "3", Optional ByVal slowperiod As String = "10") As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If
            ' Each blank period is defaulted independently, so a caller may leave either one empty
            ' and keep the other.
            If String.IsNullOrEmpty(fastperiod) Then fastperiod = "3"
            If String.IsNullOrEmpty(slowperiod) Then slowperiod = "10"
            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    ' Both periods are converted before the call, fast first and then slow; if
                    ' either text is not numeric the call never happens and the result is "NA".
                    objReturnValue = TechnicalIndicatorFunctions.ChaikinADOscillator(Data, Volume, CInt(fastperiod), CInt(slowperiod))
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' The double exponential moving average works on a single Series with a default span of 30
        ''' days.
        ''' </summary>
        Public Shared Function TFL_DoubleExponentialMovingAverage(ByVal Series As Object, Optional ByVal Days As String = "30") As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If
            ' As with the other integer defaults, 30 is stored as the text "30" and parsed again
            ' by CInt.
            If String.IsNullOrEmpty(Days) Then Days = 30
            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    ' DEMA1 receives the day count as an Integer; a value such as "30.5" reaches
                    ' it as 30 after CInt rounds to even.
                    objReturnValue = TechnicalIndicatorFunctions.DEMA1(Series, CInt(Days))
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' The directional movement index takes the full price data and a day count defaulting to
        ''' 14.
        ''' </summary>
        Public Shared Function TFL_DirectionalMovementIndex(ByVal Data As Object, Optional ByVal Days As String = "14") As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If
            ' The default is written as text here, matching the signature, so blank and omitted
            ' arguments both yield 14.
            If String.IsNullOrEmpty(Days) Then Days = "14"
            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    objReturnValue = TechnicalIndicatorFunctions.DirectionalMovementIndex(Data, CInt(Days))
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' The dark cloud cover test takes a fractional penetration setting, kept as text and
        ''' converted to Double, with 0.5 as the default.
        ''' </summary>
        Public Shared Function TFL_DarkCloudCover(ByVal Data As Object, Optional ByVal Penetration As String = "0.5") As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If

            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    ' Unlike the period defaults, this blank check sits inside the Try and the
                    ' With block; it still runs before the conversion, so a blank value becomes
                    ' 0.5.
                    If String.IsNullOrEmpty(Penetration) Then Penetration = "0.5"
                    TechnicalCommonMethods.SetupEnvForSingle()
                    ' CDbl converts the text to a Double before calling DarkCloudColor; text that
                    ' cannot be read as a number throws and ends in "NA".
                    objReturnValue = TechnicalIndicatorFunctions.DarkCloudColor(Data, CDbl(Penetration))
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' The doji test takes only the price data; the parameter is spelled in lower case but is
        ''' used the same way as Data in the other wrappers.
        ''' </summary>
        Public Shared Function TFL_Doji(ByVal data As Object) As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If


            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    objReturnValue = TechnicalIndicatorFunctions.Doji(data)
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' The doji star wrapper forwards the price data alone, with no penetration or period
        ''' setting.
        ''' </summary>
        Public Shared Function TFL_DojiStar(ByVal Data As Object) As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If

            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    objReturnValue = TechnicalIndicatorFunctions.DojiStar(Data)
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' The dragonfly doji wrapper has no settings and calls DragonFlyDoji with the price data
        ''' unchanged.
        ''' </summary>
        Public Shared Function TFL_DragonflyDoji(ByVal Data As Object) As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If


            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    objReturnValue = TechnicalIndicatorFunctions.DragonFlyDoji(Data)
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' The engulfing pattern wrapper forwards the price data alone and reshapes the routine's
        ''' output like every other wrapper here.
        ''' </summary>
        Public Shared Function TFL_EngulfingPattern(ByVal Data As Object) As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If

            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    objReturnValue = TechnicalIndicatorFunctions.EngulfingPattern(Data)
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' The evening doji star uses a penetration default of 0.3, unlike the 0.5 used for dark
        ''' cloud cover.
        ''' </summary>
        Public Shared Function TFL_EveningDojiStar(ByVal Data As Object, Optional ByVal Penetration As String = "0.3") As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If


            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    ' A blank penetration becomes "0.3" here, inside the Try, before CDbl parses
                    ' it.
                    If String.IsNullOrEmpty(Penetration) Then Penetration = "0.3"
                    TechnicalCommonMethods.SetupEnvForSingle()
                    ' The penetration reaches EveningDojiStar as a Double; for example, typing
                    ' 0.25 passes 0.25 unchanged, since no rounding applies to Double conversion.
                    objReturnValue = TechnicalIndicatorFunctions.EveningDojiStar(Data, CDbl(Penetration))
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' The evening star wrapper mirrors the evening doji star one, including the 0.3
        ''' penetration default, and differs only in the routine called.
        ''' </summary>
        Public Shared Function TFL_EveningStar(ByVal Data As Object, Optional ByVal Penetration As String = "0.3") As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If


            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    ' A blank penetration is replaced with "0.3" so CDbl never sees an empty
                    ' string.
                    If String.IsNullOrEmpty(Penetration) Then Penetration = "0.3"
                    TechnicalCommonMethods.SetupEnvForSingle()
                    objReturnValue = TechnicalIndicatorFunctions.EveningStar(Data, CDbl(Penetration))
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' The exponential moving average works on a single Series with a default span of 14 days.
        ''' </summary>
        Public Shared Function TFL_ExponentialMovingAverage(ByVal Series As Object, Optional ByVal Days As String = "14") As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If
            ' The integer 14 becomes the text "14" on assignment, matching the Optional default in
            ' the signature.
            If String.IsNullOrEmpty(Days) Then Days = 14
            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    ' EMA1 gets the day count as an Integer after CInt; non-numeric text throws
                    ' before the call and yields "NA".
                    objReturnValue = TechnicalIndicatorFunctions.EMA1(Series, CInt(Days))
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' The gravestone doji wrapper forwards the price data alone to GraveStoneDoji, with no
        ''' tuning parameter.
        ''' </summary>
        Public Shared Function TFL_GravestoneDoji(ByVal Data As Object) As Object
            If Not Licensing.IsLicenseValid() Then : Return msg : End If

            Try
                Dim objReturnValue As Object
                Dim objApp As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim rngOutput As Microsoft.Office.Interop.Excel.Range
                rngOutput = TryCast(objApp.Selection, Microsoft.Office.Interop.Excel.Range)
                With rngOutput
                    TechnicalCommonMethods.SetupEnvForSingle()
                    objReturnValue = TechnicalIndicatorFunctions.GraveStoneDoji(Data)
                    Dim var As Object = objApp.WorksheetFunction.Transpose(objReturnValue)
                    Dim varArray As Object(,) = CType(var, Object(,))
                    Dim dblArray(varArray.GetUpperBound(0) - 1, varArray.GetUpperBound(1) - 1) As Double
                    Array.Copy(varArray, dblArray, varArray.Length)
                    Return (dblArray)
                End With
            Catch ex As Exception
                ' As in every wrapper above, any exception, including a failed Transpose or a
                ' non-numeric element during the copy, is reported only as the text "NA".
                Return "NA"
            End Try
        End Function

    End Class

End Class
