Imports Microsoft.Office.Core
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel
Imports AddinExpress.XL
Imports ddfplus
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports AddinExpress
Imports NorriRia.Utilities
Imports MathNet.Numerics

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Worksheet function that returns the indicator as a 0-based Double(,) column. It returns
        ''' msg when unlicensed and "NA" when anything inside the Try throws. TimePeriod stays text
        ''' here and is interpreted only by the indicator routine.
        ''' </summary>
        Public Shared Function TFL_LinearRegressionIntercept(Series As Object, Optional TimePeriod As String = "5") As Object
            ' The licence check sits outside the Try, so an exception from it reaches Excel
            ' instead of becoming "NA".
            If Not Licensing.IsLicenseValid() Then Return msg
            ' The Optional default covers only an omitted argument. This line also turns an empty
            ' string into the same period of 5.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "5"
            Try
                ' tempoutput is typed Object so that whatever array the indicator routine returns
                ' can go straight to Transpose without a cast in this function.
                Dim tempoutput As Object
                ' If no add-in instance or Excel application is available, a member access below
                ' throws and the function returns "NA".
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                ' TryCast turns a selection that is not a Range, such as a chart object, into
                ' Nothing instead of an exception, so this line does not by itself send the call
                ' down the "NA" path.
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                ' SetupEnvForSingle runs on every call, after the application handle is obtained
                ' and right before the indicator routine, and each function in this class keeps
                ' that order. An exception from it also ends in "NA".
                TechnicalCommonMethods.SetupEnvForSingle()
                ' Series and TimePeriod are passed through unchanged. Series stays as Excel
                ' supplied it, whether a Range or a value array. The period text is not parsed or
                ' range-checked here, so a value such as "abc" or "0" is judged only by the
                ' routine.
                tempoutput = TechnicalIndicatorFunctions.LinerRegressionIntercept(Series, TimePeriod)
                Dim mout As Object
                ' WorksheetFunction.Transpose hands back a 1-based 2-D array. A 1-D result of n
                ' values becomes n rows by 1 column.
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                ' DirectCast throws when Transpose returns anything other than Object(,), such as
                ' a single scalar, and that case ends in "NA".
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                ' Each upper bound is lowered by one to get a 0-based array of the same shape. For
                ' example, 100 values give returna(1 To 100, 1 To 1) and rval(0 To 99, 0 To 0).
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                ' Array.Copy walks both arrays in row-major order, so equal shapes keep every cell
                ' in place. It unboxes each Object to Double and throws if any cell holds text or
                ' an Excel error, which also yields "NA".
                Array.Copy(returna, rval, returna.Length)
                ' Only a fully numeric Double(,) reaches Excel from this point. Any non-numeric
                ' cell in the routine's output would already have stopped the copy above.
                Return rval
            Catch ex As Exception
                ' Every failure collapses to the same "NA" text, and the exception detail is not
                ' kept.
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Same steps as TFL_LinearRegressionIntercept, with a period of 14 when the argument is
        ''' omitted or empty.
        ''' </summary>
        Public Shared Function TFL_LinearRegressionSlope(Series As Object, Optional TimePeriod As String = "14") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            ' A caller who writes =TFL_LinearRegressionSlope(A1:A50,"") gets a period of 14,
            ' exactly as if the second argument had been left out.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "14"
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                ' Apart from the default period, this call is the only line that differs from the
                ' intercept function. Its result goes through the same Transpose, cast and copy
                ' steps.
                tempoutput = TechnicalIndicatorFunctions.LinerRegressionSlope(Series, TimePeriod)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                ' If the routine returns 30 values in one dimension, returna is (1 To 30, 1 To 1)
                ' and rval is (0 To 29, 0 To 0), which Excel lays out as 30 rows in one column.
                Return rval
            Catch ex As Exception
                ' When the formula covers several cells, Excel repeats this single text value in
                ' each of them instead of showing a partial result.
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Follows the same licence, default, compute, transpose and copy steps as
        ''' TFL_LinearRegressionIntercept, including a default period of 5 when the argument is
        ''' omitted or empty.
        ''' </summary>
        Public Shared Function TFL_LinearRegressionAngle(Series As Object, Optional TimePeriod As String = "5") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "5"
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                tempoutput = TechnicalIndicatorFunctions.LinerRegressionAngle(Series, TimePeriod)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Pattern functions take no period. They run the same licence, compute, transpose and copy
        ''' steps as the indicators above.
        ''' </summary>
        Public Shared Function TFL_LadderBottom(Data As Object) As Object
            ' No period argument exists here, so nothing is defaulted before the Try; the licence
            ' check is the only step outside it.
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                ' Data is handed over exactly as Excel passed it. No column count or shape is
                ' checked here, so any shape problem surfaces only inside the routine and, if it
                ' throws, becomes "NA".
                tempoutput = TechnicalIndicatorFunctions.LadderBottom(Data)
                Dim mout As Object
                ' Transpose is what turns a 1-D result into a 2-D array. A 1-D array would fail
                ' the DirectCast to Object(,) on the next line.
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Single-argument pattern function. It follows the same steps as TFL_LadderBottom and
        ''' differs only in the routine it calls.
        ''' </summary>
        Public Shared Function TFL_LongLeggedDoji(Data As Object) As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                ' Data is not copied or validated before this call, so the routine sees the same
                ' object Excel supplied.
                tempoutput = TechnicalIndicatorFunctions.LongLeggedDoji(Data)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                ' Returning Double(,) rather than Object(,) means every cell Excel receives is a
                ' number. A routine output containing text would already have failed at
                ' Array.Copy.
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Same single-argument steps as TFL_LadderBottom, with no optional inputs to default.
        ''' </summary>
        Public Shared Function TFL_LongLineCandle(Data As Object) As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                tempoutput = TechnicalIndicatorFunctions.LongLineCandle(Data)
                Dim mout As Object
                ' Transpose is called through the live Excel application object, so this step
                ' needs the add-in instance obtained above.
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Same single-argument steps as TFL_LadderBottom, calling the MatchingLow routine.
        ''' </summary>
        Public Shared Function TFL_MatchingLow(Data As Object) As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                tempoutput = TechnicalIndicatorFunctions.MatchingLow(Data)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                ' GetUpperBound is taken per dimension rather than using Length, so the column
                ' count survives. For example, bounds of 40 and 1 become 39 and 0, giving 40 rows
                ' by 1 column.
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Penetration defaults to "0.5" when omitted or empty and is passed on as text.
        ''' </summary>
        Public Shared Function TFL_MatHold(Data As Object, Optional Penetration As String = "0.5") As Object
            ' No default is applied before the Try here. The Penetration check below runs only
            ' after the application handle has been obtained.
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                ' Unlike the period defaults elsewhere, this one sits inside the Try. Either
                ' placement gives the same result, because assigning a literal cannot throw.
                If String.IsNullOrEmpty(Penetration) Then Penetration = "0.5"
                TechnicalCommonMethods.SetupEnvForSingle()
                ' Penetration stays text, so forms such as "0.5", ".5" or "50%" all reach the
                ' routine unchanged, and any interpretation of them happens there.
                tempoutput = TechnicalIndicatorFunctions.MatHold(Data, Penetration)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                ' The result keeps the shape Transpose produced, so the number of rows Excel fills
                ' depends only on the length of the routine's output.
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Pattern function whose Penetration defaults to "0.3" when omitted or empty. Its other
        ''' steps match TFL_MatHold, including the default being applied inside the Try.
        ''' </summary>
        Public Shared Function TFL_MorningDojiStar(Data As Object, Optional Penetration As String = "0.3") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                ' For =TFL_MorningDojiStar(A1:D60,"") the empty text becomes "0.3", the same as
                ' leaving the argument out.
                If String.IsNullOrEmpty(Penetration) Then Penetration = "0.3"
                TechnicalCommonMethods.SetupEnvForSingle()
                tempoutput = TechnicalIndicatorFunctions.MorningDojiStar(Data, Penetration)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Single-argument pattern function with the same steps as TFL_LadderBottom.
        ''' </summary>
        Public Shared Function TFL_Marubozu(Data As Object) As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                ' Only Data reaches this routine; there is no tuning argument to default or pass
                ' on.
                tempoutput = TechnicalIndicatorFunctions.Marubozu(Data)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                ' As in the other pattern functions, the 0-based Double(,) has the shape of the
                ' transposed routine output.
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' MAType is also text and defaults to "0" when omitted or empty.
        ''' </summary>
        Public Shared Function TFL_MidPoint(Data As Object, Optional TimePeriod As String = "14", Optional MAType As String = "0") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            ' Assigning the Integer 14 to a String parameter relies on implicit conversion under
            ' Option Strict Off and stores "14", the same as the declared default.
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = 14
            ' Assigning 0 stores the text "0" through the same implicit conversion as the
            ' TimePeriod line above. A passed value such as "2" is kept as given.
            If String.IsNullOrEmpty(MAType) Then MAType = 0
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                ' Both TimePeriod and MAType reach Midpoint1 as text. Any conversion or range
                ' check of them happens there, and if that throws, the cell shows "NA".
                tempoutput = TechnicalIndicatorFunctions.Midpoint1(Data, TimePeriod, MAType)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Single-argument pattern function that calls HikakeMod. Its remaining steps match
        ''' TFL_LadderBottom.
        ''' </summary>
        Public Shared Function TFL_ModifiedHikkakePattern(Data As Object) As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                ' Data is passed unchanged, so the range shape the routine expects must come from
                ' the worksheet call itself.
                tempoutput = TechnicalIndicatorFunctions.HikakeMod(Data)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Uses the same "0.3" Penetration default and in-Try placement as TFL_MorningDojiStar, but
        ''' calls the MorningStar routine.
        ''' </summary>
        Public Shared Function TFL_MorningStar(Data As Object, Optional Penetration As String = "0.3") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                If String.IsNullOrEmpty(Penetration) Then Penetration = "0.3"
                TechnicalCommonMethods.SetupEnvForSingle()
                ' Penetration is the already-defaulted text, so an empty argument arrives here as
                ' "0.3".
                tempoutput = TechnicalIndicatorFunctions.MorningStar(Data, Penetration)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' The period defaults to "14" before the Try, as in TFL_LinearRegressionSlope. Data is
        ''' passed whole to MINUS_DI together with the period text.
        ''' </summary>
        Public Shared Function TFL_MinusDirectionalIndicator(Data As Object, Optional TimePeriod As String = "14") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "14"
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                ' The period is passed as text. Only the routine decides whether a value such as
                ' "1" or "500" is usable against the length of Data.
                tempoutput = TechnicalIndicatorFunctions.MINUS_DI(Data, TimePeriod)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Same steps and "14" period default as TFL_MinusDirectionalIndicator, but calls MINUS_DM.
        ''' </summary>
        Public Shared Function TFL_MinusDirectionalMovement(Data As Object, Optional TimePeriod As String = "14") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            If String.IsNullOrEmpty(TimePeriod) Then TimePeriod = "14"
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                ' Data and the period text go to MINUS_DM unchanged. If the routine returns a 1-D
                ' array, it ends up as a single output column.
                tempoutput = TechnicalIndicatorFunctions.MINUS_DM(Data, TimePeriod)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' FastLimit and SlowLimit are text parameters that default to "0.5" and "0.05" when
        ''' omitted or empty.
        ''' </summary>
        Public Shared Function TFL_MESAAdaptiveMovingAverage(Series As Object, Optional FastLimit As String = "0.5", Optional SlowLimit As String = "0.05") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            ' The Double literals are converted implicitly to String here, while the function
            ' below assigns quoted text.
            If String.IsNullOrEmpty(FastLimit) Then FastLimit = 0.5
            ' Converting the Double 0.05 to String follows the current culture's decimal
            ' separator. Under a culture that uses a comma, the stored text is "0,05" rather than
            ' the declared default "0.05".
            If String.IsNullOrEmpty(SlowLimit) Then SlowLimit = 0.05
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                ' FastLimit and SlowLimit reach MAMA1 as text, in that order, after the defaults
                ' above.
                tempoutput = TechnicalIndicatorFunctions.MAMA1(Series, FastLimit, SlowLimit)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Applies the same two limit defaults as the function above, written as quoted text, and
        ''' passes Series and both limits to the same MAMA1 routine.
        ''' </summary>
        Public Shared Function TFL_MovingAverageWithVariablePeriod(Series As Object, Optional FastLimit As String = "0.5", Optional SlowLimit As String = "0.05") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            If String.IsNullOrEmpty(FastLimit) Then FastLimit = "0.5"
            If String.IsNullOrEmpty(SlowLimit) Then SlowLimit = "0.05"
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                ' With quoted defaults, the text that reaches MAMA1 is exactly "0.5" and "0.05",
                ' whatever the current culture.
                tempoutput = TechnicalIndicatorFunctions.MAMA1(Series, FastLimit, SlowLimit)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                Return rval
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' The three periods default to 12, 26 and 9 when omitted or empty, and each is passed on
        ''' as text.
        ''' </summary>
        Public Shared Function TFL_MovingAverageConvergenceDivergence(series As Object, Optional FastPeriod As String = "12", Optional SlowPeriod As String = "26", Optional SignalPeriod As String = "9") As Object
            If Not Licensing.IsLicenseValid() Then Return msg
            If String.IsNullOrEmpty(FastPeriod) Then FastPeriod = "12"
            If String.IsNullOrEmpty(SlowPeriod) Then SlowPeriod = "26"
            ' Each period is defaulted on its own, so
            ' =TFL_MovingAverageConvergenceDivergence(A1:A200,"",30) runs with 12, 30 and 9.
            If String.IsNullOrEmpty(SignalPeriod) Then SignalPeriod = "9"
            Try
                Dim tempoutput As Object
                Dim ex As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(ex.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim mr As Microsoft.Office.Interop.Excel.Range = sel
                TechnicalCommonMethods.SetupEnvForSingle()
                ' If this routine returns a 2-D array, Transpose swaps its dimensions and rval
                ' takes both bounds, so every column of the output is kept.
                tempoutput = TechnicalIndicatorFunctions.MACD(series, FastPeriod, SlowPeriod, SignalPeriod)
                Dim mout As Object
                mout = ex.WorksheetFunction.Transpose(tempoutput)
                ' The cast still requires a 2-D result from Transpose. A routine returning a
                ' single scalar would end in "NA" here, as in the other functions.
                Dim returna As Object(,) = DirectCast(mout, Object(,))
                ' If Transpose yields returna(1 To 200, 1 To 3), rval becomes (0 To 199, 0 To 2),
                ' and Array.Copy below fills 600 cells in row order.
                Dim rval(returna.GetUpperBound(0) - 1, returna.GetUpperBound(1) - 1) As Double
                Array.Copy(returna, rval, returna.Length)
                Return rval
            Catch ex As Exception
                ' As everywhere in this class, an error at any step, whether the lookup, the
                ' routine, the transpose or the copy, produces this same text with no detail kept.
                Return "NA"
            End Try
        End Function

    End Class

End Class
