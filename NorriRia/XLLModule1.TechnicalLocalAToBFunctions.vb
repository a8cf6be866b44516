' Exposes two families of Excel worksheet functions for the add-in's XLL module, plus small URL,
' text and date helpers. The hf_ functions check the symbol and a Type4 subscription, then fetch
' one fundamental value from the remote API at publicvars.mainurlforapisetting. They return a
' Double when the reply is numeric and the reply text otherwise. The TFL_ functions check the
' license and call TechnicalCommonMethods.SetupEnvForSingle before each
' TechnicalIndicatorFunctions computation. They then reshape the result through Excel's Transpose
' into a zero-based Double matrix. In both families, a failed license returns the shared msg and
' any exception becomes the text "NA".
Imports Excel = Microsoft.Office.Interop.Excel
Imports DevExpress.XtraCharts
Imports System.Runtime.Caching
Imports svc = AddinExpress.MSO
Imports WebOutputCollections
Imports DevExpress.XtraEditors
Imports System.Web
Imports NorriRia.XLLModule1.XLLContainer
Imports LogicNP.CryptoLicensing
Imports ddfplus
Imports MathNet.Numerics.Statistics


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Checks the symbol and license, then builds the request URL from base +
        ''' "getFundamentalValue/" + Symbol + field code + the last three characters of the find
        ''' string + year + quarter. The reply is fetched, its decimal separator is normalized, and
        ''' it is returned as a number or as text.
        ''' </summary>
        Public Shared Function hf_Excise_Taxes(ByVal Symbol As String, year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            ' An invalid symbol returns "NA" before the license check, so no request is made.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                ' A failed Type4 license check returns the shared msg text instead of a value.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode As String = "EXCISETAX"
                ' ToFindString receives quarter before the empty-to-"2" substitution below, so it
                ' sees the caller's original value.
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' The "2" substitution only applies when an empty quarter is passed explicitly; an
                ' omitted quarter is "1".
                If quarter = "" Then
                    quarter = "2"
                End If
                ' Symbol goes into the URL as typed, while ToFindString got the upper-cased form.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter
                ' Normalization runs before IsNumeric, so the numeric test sees the normalized
                ' text.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A numeric reply becomes a Double so the cell holds a number; for example,
                ' "1234.5" becomes 1234.5.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    ' Non-numeric replies, such as server messages, reach the cell unchanged.
                    Return replyText
                End If
            Catch Err As Exception
                ' Any exception, whether from the request or from the conversion, is shown to the
                ' user as "NA".
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Follows the same fetch pipeline as hf_Excise_Taxes; only the field code sent to the API
        ''' differs.
        ''' </summary>
        Public Shared Function hf_Post_Tax_Profit_Margin(ByVal Symbol As String, year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode As String = "POSTTAXPROF"
                ' The find string is built from the upper-cased symbol and the caller's quarter
                ' and TTM values.
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' Only the last three characters of findString are used as a URL segment.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' The Double conversion applies only after normalization makes the reply pass
                ' IsNumeric.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch Err As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Uses the same single-value fetch as the functions above, with its own field code.
        ''' </summary>
        Public Shared Function hf_Increase_Decrease_in_Other_Current_Liabilities(ByVal Symbol As String, year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode As String = "DECOTHCURRLIA"
                ' TTM affects the request only through the three characters taken from this find
                ' string.
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' The year is inserted unchanged, so whatever text the cell passes is sent as-is.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch Err As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Uses the same fetch-and-convert pattern, with its own field code.
        ''' </summary>
        Public Shared Function hf_Gross_Profit_Indicator(ByVal Symbol As String, year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode As String = "GROSSPROFIND"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' The quarter check happens after the find string is built, so it only changes the
                ' final URL segment.
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch Err As Exception
                ' An exception at any step, including building the URL, yields "NA".
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Uses the same fundamental-value fetch, with the "EMP" field code.
        ''' </summary>
        Public Shared Function hf_Number_of_Employees(ByVal Symbol As String, year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode As String = "EMP"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A numeric reply, such as a whole count, is still returned as a Double.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch Err As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Uses the same fundamental-value fetch, with its own field code.
        ''' </summary>
        Public Shared Function hf_Earnings_per_Share_Indicator(ByVal Symbol As String, year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldCode As String = "EPSIND"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter
                ' getURLString is called with True, as in every hf_ function in this file.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch Err As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Strips the API base address out of a URL, leaving the relative part.
        ''' </summary>
        Public Shared Function ShortURL(ByVal LongURL As String) As String
            Dim retUrl As String = ""
            ' An empty input skips Replace and returns an empty string.
            If Not LongURL = "" Then
                ' Replace removes every occurrence of the base address, not just a leading one;
                ' base + "getFundamentalValue/X" becomes "getFundamentalValue/X".
                retUrl = Replace(LongURL, publicvars.mainurlforapisetting, "")
            End If
            Return retUrl
        End Function

        ''' <summary>
        ''' Turns one comma-separated line into a display value; status lines pass through
        ''' unchanged.
        ''' </summary>
        Public Shared Function FinalLiveValueExtract(ByVal lineValue As String) As String
            ' Lines starting with "Loaded" or "Data" are returned as they are. This also covers
            ' the "Data item not available" text produced below.
            If Left(lineValue, 6) = "Loaded" Or Left(lineValue, 4) = "Data" Then
                Return lineValue
            End If
            ' An empty line becomes the not-available message rather than reaching Split.
            If lineValue = "" Then
                Return "Data item not available"
            End If
            Try
                ' Takes the second comma field and formats it; for example, "A,12.5,B" passes
                ' "12.5" to FormatResult. A line with no comma has no index 1 and throws.
                Dim retValue = GeneralFunctions.FormatResult(lineValue.Split(","c)(1))

                Return CStr(retValue)
            Catch ex As Exception
                ' The exception message itself becomes the cell text, not "NA".
                Return ex.Message

            End Try
        End Function


        ''' <summary>
        ''' Returns the first day of the given month and year.
        ''' </summary>
        Public Shared Function FirstDayInMonth(ByVal MonthValue As Integer, ByVal YearValue As Integer) As Date
            Return DateSerial(YearValue, MonthValue, 1)
        End Function


        ''' <summary>
        ''' Day 0 makes DateSerial roll back to the last day of the previous month. Quarter 1 gives
        ''' month 4, day 0, which is the last day of month 3. Quarter 4 gives month 13, day 0, which
        ''' is the last day of month 12 of the same year.
        ''' </summary>
        Public Shared Function LastDayInQuarter(ByVal QuarterValue As Integer, ByVal YearValue As Integer) As Date
            Return DateSerial(YearValue, Int(QuarterValue * 3) + 1, 0)
        End Function


        ''' <summary>
        ''' The first month of the quarter is QuarterValue*3-2; quarter 3 gives month 7 and quarter
        ''' 1 gives month 1.
        ''' </summary>
        Public Shared Function FirstDayInQuarter(ByVal QuarterValue As Integer, ByVal YearValue As Integer) As Date
            Return DateSerial(YearValue, Int(QuarterValue * 3) - 2, 1)
        End Function

        ''' <summary>
        ''' Runs the indicator on Data, transposes the result with Excel, and copies it into a
        ''' zero-based Double matrix for the cell range.
        ''' </summary>
        Public Shared Function TFL_AbandonedBaby(ByVal Data As Object, Optional ByVal Penetration As String = "0.3") As Object ' Technical Function
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim temp As Object
                Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim RngWhereFunctionCalled As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim selectedRange As Excel.Range = RngWhereFunctionCalled

                ' An empty Penetration falls back to "0.3", the same value as the optional
                ' default.
                If String.IsNullOrEmpty(Penetration) Then
                    Penetration = "0.3"
                End If
                ' Environment setup happens before every indicator call in this file.
                TechnicalCommonMethods.SetupEnvForSingle()
                ' The Penetration text is converted with CDbl; text that is not a number throws
                ' and yields "NA".
                temp = TechnicalIndicatorFunctions.AbondonedBaby(Data, CDbl(Penetration))


                ' Excel's Transpose returns a one-based two-dimensional array.
                Dim temp2 = app.WorksheetFunction.Transpose(temp)
                Dim object_data(,) As Object = temp2
                Dim double_data(,) As Double

                ' Subtracting one from each upper bound keeps the same shape on zero-based bounds;
                ' rows 1..5 by column 1..1 become 0..4 by 0..0.
                ReDim double_data(object_data.GetUpperBound(0) - 1, object_data.GetUpperBound(1) - 1)
                ' Array.Copy walks both arrays in row-major order over all elements. An element
                ' that is not a boxed Double makes the copy throw, which ends in "NA".
                Array.Copy(object_data, double_data, object_data.Length)

                Return double_data

            Catch ex As Exception
                Return "NA"

            End Try

        End Function


        ''' <summary>
        ''' Uses the same transpose-and-copy pipeline as TFL_AbandonedBaby; the indicator takes no
        ''' parameters.
        ''' </summary>
        Public Shared Function TFL_AdvanceBlock(ByVal Data As Object) As Object ' Technical Function
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim temp As Object
                Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim RngWhereFunctionCalled As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim selectedRange As Excel.Range = RngWhereFunctionCalled

                ' Setup must run before AdvancedBlock, as in every other TFL_ function.
                TechnicalCommonMethods.SetupEnvForSingle()
                temp = TechnicalIndicatorFunctions.AdvancedBlock(Data)


                Dim temp2 = app.WorksheetFunction.Transpose(temp)
                Dim object_data(,) As Object = temp2
                Dim double_data(,) As Double

                ' The result has the transposed shape, just rebased to start at zero.
                ReDim double_data(object_data.GetUpperBound(0) - 1, object_data.GetUpperBound(1) - 1)
                Array.Copy(object_data, double_data, object_data.Length)

                Return double_data

            Catch ex As Exception
                Return "NA"

            End Try

        End Function


        ''' <summary>
        ''' Same pipeline: compute, transpose, then rebase to a zero-based Double matrix.
        ''' </summary>
        Public Shared Function TFL_AveragePrice(ByVal Data As Object) As Object ' Technical Function
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim temp As Object
                Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim RngWhereFunctionCalled As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim selectedRange As Excel.Range = RngWhereFunctionCalled

                TechnicalCommonMethods.SetupEnvForSingle()
                temp = TechnicalIndicatorFunctions.AvgPrice(Data)


                Dim temp2 = app.WorksheetFunction.Transpose(temp)
                Dim object_data(,) As Object = temp2
                Dim double_data(,) As Double

                ' Same zero-based rebasing as in the other TFL_ functions, so the returned array
                ' starts at index 0 in both dimensions.
                ReDim double_data(object_data.GetUpperBound(0) - 1, object_data.GetUpperBound(1) - 1)
                Array.Copy(object_data, double_data, object_data.Length)

                Return double_data

            Catch ex As Exception
                Return "NA"

            End Try

        End Function


        ''' <summary>
        ''' The time period arrives as text and is converted with CInt before the indicator runs.
        ''' </summary>
        Public Shared Function TFL_AverageTrueRange(ByVal Data As Object, Optional ByVal TimePeriod As String = "14") As Object ' Technical Function
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            ' An empty TimePeriod is replaced before the Try, so the default "14" applies even
            ' when the cell is blank.
            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = "14"
            End If

            Try
                Dim temp As Object
                Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim RngWhereFunctionCalled As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim selectedRange As Excel.Range = RngWhereFunctionCalled

                TechnicalCommonMethods.SetupEnvForSingle()
                ' CInt rounds fractional text to even, so "14.5" becomes 14 and "15.5" becomes 16.
                ' Non-numeric text throws and yields "NA".
                temp = TechnicalIndicatorFunctions.ATR(Data, CInt(TimePeriod))


                Dim temp2 = app.WorksheetFunction.Transpose(temp)
                Dim object_data(,) As Object = temp2
                Dim double_data(,) As Double

                ReDim double_data(object_data.GetUpperBound(0) - 1, object_data.GetUpperBound(1) - 1)
                Array.Copy(object_data, double_data, object_data.Length)

                Return double_data

            Catch ex As Exception
                Return "NA"

            End Try

        End Function


        ''' <summary>
        ''' Same structure as TFL_AverageTrueRange, including the "14" fallback for an empty period.
        ''' </summary>
        Public Shared Function TFL_AverageDirectionalMovementIndex(ByVal Data As Object, Optional ByVal TimePeriod As String = "14") As Object ' Technical Function
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = "14"
            End If

            Try
                Dim temp As Object
                Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim RngWhereFunctionCalled As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim selectedRange As Excel.Range = RngWhereFunctionCalled

                TechnicalCommonMethods.SetupEnvForSingle()
                ' The converted period is passed straight through; its range is not checked here.
                temp = TechnicalIndicatorFunctions.AverageDirectionalMovement(Data, CInt(TimePeriod))


                Dim temp2 = app.WorksheetFunction.Transpose(temp)
                Dim object_data(,) As Object = temp2
                Dim double_data(,) As Double

                ReDim double_data(object_data.GetUpperBound(0) - 1, object_data.GetUpperBound(1) - 1)
                Array.Copy(object_data, double_data, object_data.Length)

                Return double_data

            Catch ex As Exception
                Return "NA"

            End Try

        End Function


        ''' <summary>
        ''' There is no empty-string fallback here; CInt("") throws, so a blank TimePeriod yields
        ''' "NA".
        ''' </summary>
        Public Shared Function TFL_AverageDirectionalMovementIndexRating(ByVal Data As Object, Optional ByVal TimePeriod As String = "14") As Object ' Technical Function
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim temp As Object
                Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim RngWhereFunctionCalled As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim selectedRange As Excel.Range = RngWhereFunctionCalled

                TechnicalCommonMethods.SetupEnvForSingle()
                ' Any failure inside the indicator is also caught and returned as "NA".
                temp = TechnicalIndicatorFunctions.AverageDirectionalMovementRating(Data, CInt(TimePeriod))


                Dim temp2 = app.WorksheetFunction.Transpose(temp)
                Dim object_data(,) As Object = temp2
                Dim double_data(,) As Double

                ReDim double_data(object_data.GetUpperBound(0) - 1, object_data.GetUpperBound(1) - 1)
                Array.Copy(object_data, double_data, object_data.Length)

                Return double_data

            Catch ex As Exception
                Return "NA"

            End Try

        End Function


        ''' <summary>
        ''' An empty period falls back to "14"; the indicator output is reshaped like the others.
        ''' </summary>
        Public Shared Function TFL_Aroon(ByVal Data As Object, Optional ByVal TimePeriod As String = "14") As Object ' Technical Function
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = "14"
            End If

            Try
                Dim temp As Object
                Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim RngWhereFunctionCalled As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim selectedRange As Excel.Range = RngWhereFunctionCalled

                TechnicalCommonMethods.SetupEnvForSingle()
                ' Aaroon receives the CInt-converted period.
                temp = TechnicalIndicatorFunctions.Aaroon(Data, CInt(TimePeriod))


                Dim temp2 = app.WorksheetFunction.Transpose(temp)
                Dim object_data(,) As Object = temp2
                Dim double_data(,) As Double

                ReDim double_data(object_data.GetUpperBound(0) - 1, object_data.GetUpperBound(1) - 1)
                Array.Copy(object_data, double_data, object_data.Length)

                Return double_data

            Catch ex As Exception
                Return "NA"

            End Try

        End Function


        ''' <summary>
        ''' Same handling as TFL_Aroon, calling the oscillator variant.
        ''' </summary>
        Public Shared Function TFL_AroonOscillator(ByVal Data As Object, Optional ByVal TimePeriod As String = "14") As Object ' Technical Function
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            If String.IsNullOrEmpty(TimePeriod) Then
                TimePeriod = "14"
            End If

            Try
                Dim temp As Object
                Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim RngWhereFunctionCalled As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim selectedRange As Excel.Range = RngWhereFunctionCalled

                TechnicalCommonMethods.SetupEnvForSingle()
                temp = TechnicalIndicatorFunctions.AaroonOcillator(Data, CInt(TimePeriod))


                Dim temp2 = app.WorksheetFunction.Transpose(temp)
                Dim object_data(,) As Object = temp2
                Dim double_data(,) As Double

                ' Rebasing needs a two-dimensional result from Transpose; otherwise the assignment
                ' above throws and the result is "NA".
                ReDim double_data(object_data.GetUpperBound(0) - 1, object_data.GetUpperBound(1) - 1)
                Array.Copy(object_data, double_data, object_data.Length)

                Return double_data

            Catch ex As Exception
                Return "NA"

            End Try

        End Function


        'Compound: Beta
        Public Shared Function TFL_Beta(ByVal Series1 As Object, ByVal Series2 As Object) As Object
            ' Computes Beta of two series over a fixed period, with no caller-supplied parameters.
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Dim Result As Object
            ' The period is fixed at 10 and cannot be changed from the worksheet.
            Dim TimePeriod As Integer = 10

            Try
                Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim RngWhereFunctionCalled As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim selectedRange As Excel.Range = RngWhereFunctionCalled

                TechnicalCommonMethods.SetupEnvForSingle()
                Result = TechnicalIndicatorFunctions.Beta(Series1, Series2, TimePeriod)
                ' Unlike the other TFL_ functions, the result is returned as computed, without
                ' Transpose or the Double copy.
                Return Result

            Catch ex As Exception
                Return "NA"

            End Try
        End Function

        ''' <summary>
        ''' Uses the standard TFL_ pipeline with a parameterless indicator.
        ''' </summary>
        Public Shared Function TFL_BeltHold(ByVal Data As Object) As Object ' Technical Function
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim temp As Object
                Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim RngWhereFunctionCalled As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim selectedRange As Excel.Range = RngWhereFunctionCalled

                TechnicalCommonMethods.SetupEnvForSingle()
                ' BetHold is called with the raw Data argument as passed from the sheet.
                temp = TechnicalIndicatorFunctions.BetHold(Data)


                Dim temp2 = app.WorksheetFunction.Transpose(temp)
                Dim object_data(,) As Object = temp2
                Dim double_data(,) As Double

                ReDim double_data(object_data.GetUpperBound(0) - 1, object_data.GetUpperBound(1) - 1)
                Array.Copy(object_data, double_data, object_data.Length)

                Return double_data

            Catch ex As Exception
                Return "NA"

            End Try

        End Function


        ''' <summary>
        ''' Uses the standard TFL_ pipeline: license check, setup, compute, transpose and rebase.
        ''' </summary>
        Public Shared Function TFL_Breakaway(ByVal Data As Object) As Object ' Technical Function
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim temp As Object
                Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim RngWhereFunctionCalled As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim selectedRange As Excel.Range = RngWhereFunctionCalled

                TechnicalCommonMethods.SetupEnvForSingle()
                temp = TechnicalIndicatorFunctions.Breakaway(Data)


                Dim temp2 = app.WorksheetFunction.Transpose(temp)
                Dim object_data(,) As Object = temp2
                Dim double_data(,) As Double

                ' The destination dimensions come from the transposed array, so the output shape
                ' follows the indicator's result.
                ReDim double_data(object_data.GetUpperBound(0) - 1, object_data.GetUpperBound(1) - 1)
                Array.Copy(object_data, double_data, object_data.Length)

                Return double_data

            Catch ex As Exception
                Return "NA"

            End Try

        End Function


        ''' <summary>
        ''' Each optional parameter is text; empty values are reset to their defaults, then all four
        ''' are converted with CInt.
        ''' </summary>
        Public Shared Function TFL_BollingerBands(ByVal Series As Object, Optional Days As String = "5", Optional NbDevUp As String = "2", Optional NbDevDown As String = "2", Optional MAType As String = "0") As Object ' Technical Function
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            ' All four defaults are applied before the Try, matching the declared optional values.
            If String.IsNullOrEmpty(Days) Then
                Days = "5"
            End If
            If String.IsNullOrEmpty(NbDevUp) Then
                NbDevUp = "2"
            End If
            If String.IsNullOrEmpty(NbDevDown) Then
                NbDevDown = "2"
            End If
            If String.IsNullOrEmpty(MAType) Then
                MAType = "0"
            End If

            Try
                Dim temp As Object
                Dim app As Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim RngWhereFunctionCalled As Excel.Range = TryCast(app.Selection, Excel.Range)
                Dim selectedRange As Excel.Range = RngWhereFunctionCalled

                TechnicalCommonMethods.SetupEnvForSingle()
                ' The deviation multipliers are also converted with CInt, so "1.5" and "2.5" both
                ' become 2 under round-to-even.
                temp = TechnicalIndicatorFunctions.BBANDS1(Series, CInt(Days), CInt(NbDevUp), CInt(NbDevDown), CInt(MAType))


                ' The band output goes through the same Transpose and zero-based copy as the
                ' single-series indicators.
                Dim temp2 = app.WorksheetFunction.Transpose(temp)
                Dim object_data(,) As Object = temp2
                Dim double_data(,) As Double

                ReDim double_data(object_data.GetUpperBound(0) - 1, object_data.GetUpperBound(1) - 1)
                Array.Copy(object_data, double_data, object_data.Length)

                Return double_data

            Catch ex As Exception
                Return "NA"

            End Try

        End Function


    End Class

End Class
