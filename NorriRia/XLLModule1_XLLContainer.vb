' Provides stock-data and technical-indicator worksheet functions for an Excel XLL add-in. Each
' function checks its inputs and the license, builds a REST-style URL under
' publicvars.mainurlforapisetting, fetches it with WebClientAlternative_string and passes the JSON
' text to GeneralFunctions.FormatResult for the cell value. Most functions check the symbol with
' ExcelHelper.CheckSymbol before the license, return the shared msg value when the license fails,
' and return "NA" when building the URL or fetching throws. The indicator functions share the URL
' shape GetTechFunction/<code>/<symbol>/<days>, adding a date segment, and sometimes a series
' flag, when a late enough start date is given. LiveRSI instead reads a streaming value through
' Excel's RTD function when Barchart reports RTD as active.
Imports System.Runtime.InteropServices
Imports NorriRia.XLS.SDK
Imports AddinExpress.MSO
Imports System.ComponentModel

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer


        ''' <summary>
        ''' With no As clause the result is Object, so a cell receives "NA", msg or whatever
        ''' FormatResult produces. The symbol is checked before the license, so a bad symbol shows
        ''' "NA" even when the license is invalid.
        ''' </summary>
        Public Shared Function GetData(Symbol As String, Metric As String, Optional OnDate As Object = Nothing)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            'check for valid license
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If


            ' The metric is checked only after the license, so an unlicensed user with a blank
            ' metric sees msg rather than "NA".
            If String.IsNullOrEmpty(Metric) Then
                Return "NA"
            End If
            Try

                ' Both parts are trimmed so stray spaces never reach the path; for example, Symbol
                ' " ABC " and Metric "pe" give ...getValue/ABC/pe/ before any date is added.
                Dim Url = publicvars.mainurlforapisetting & "getValue" & "/" & Symbol.Trim() & "/" & Metric.Trim() & "/"
                ' Excel passes Reflection.Missing, not Nothing, for an omitted optional argument,
                ' so both are treated as "no date" and the URL keeps ending at the metric.
                If OnDate IsNot Nothing AndAlso (Not TypeOf OnDate Is Reflection.Missing) Then
                    Dim dateString As String
                    If TypeOf OnDate Is DateTime Then
                        Dim toDate = CDate(OnDate)
                        ' A true DateTime is written year-month-day, with month and day passed
                        ' through ZeroAdded.
                        dateString = Year(toDate) & "-" & ZeroAdded(Month(toDate)) & "-" & ZeroAdded(Day(toDate))
                    ElseIf IsNumeric(OnDate) Then
                        ' A number is read as an OLE Automation date serial, the form Excel stores
                        ' dates in; for example, 2 becomes 1900-01-01 before formatting.
                        Dim toDate = DateTime.FromOADate(CDbl(OnDate))
                        dateString = Year(toDate) & "-" & ZeroAdded(Month(toDate)) & "-" & ZeroAdded(Day(toDate))
                    Else
                        ' Any other value, such as text typed in a cell, is sent trimmed but
                        ' otherwise unchanged, so the server has to parse it.
                        dateString = OnDate.ToString().Trim()
                    End If

                    Url &= dateString & "/"
                End If

                Dim json As String = WebClientAlternative_string(Url, True, True)

                ' FormatResult sits inside the Try here, so its failures also become "NA", unlike
                ' the indicator functions below where it runs after the Try.
                Return GeneralFunctions.FormatResult(json)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' There is no CheckSymbol call, and Symbol must not be Nothing because ToUpper runs first.
        ''' Barchart.LoadBarChartSymbol is called before RTDIsActive is read.
        ''' </summary>
        Public Shared Function LiveRSI(Symbol As String, NumberOfPeriod As Integer)
            Barchart.LoadBarChartSymbol(Symbol.ToUpper())
            If Barchart.RTDIsActive = True Then
                Dim worksheetFunction As Microsoft.Office.Interop.Excel.WorksheetFunction = AddinModule.CurrentInstance.ExcelApp.WorksheetFunction
                Dim avalue As Object = Nothing
                Try
                    ' Any RTD failure is swallowed, leaving avalue as Nothing, which is then
                    ' returned as the cell value if the license is valid.
                    avalue = worksheetFunction.RTD("norriria.norririartd", "", "RealTimeTech", Symbol, "RSI", NumberOfPeriod)
                Catch
                Finally
                    ' The release runs in Finally, so the WorksheetFunction COM reference is freed
                    ' whether or not RTD threw.
                    If System.Runtime.InteropServices.Marshal.IsComObject(worksheetFunction) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(worksheetFunction)
                End Try

                ' check for valid license
                If Licensing.IsLicenseValid() = False Then
                    Return msg
                End If

                ' The license is checked only after the RTD call, so the RTD topic has already
                ' been requested when msg is returned instead.
                Return avalue
            Else
                ' check for valid license
                If Licensing.IsLicenseValid() = False Then
                    Return msg
                End If
                ' Without active RTD, the value comes from genericitems.IndicatorValue using the
                ' same "RSI" code and period count.
                Return genericitems.IndicatorValue(Symbol, "RSI", NumberOfPeriod)
            End If
        End Function

        ''' <summary>
        ''' StartDate defaults to Nothing, which for Date is Date.MinValue (year 1), so an omitted
        ''' date always takes the no-date branch below.
        ''' </summary>
        Public Shared Function OnBalanceVolume(ByVal Symbol As String, Optional ByVal Days As String = "14", Optional ByVal StartDate As Date = Nothing, Optional series As String = "False")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            'check for valid license
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim jSon As String
            Dim webClient As New System.Net.WebClient
            ' A blank cell arrives as "" rather than as an omitted argument, so the optional
            ' default does not apply and "14" is restored by hand.
            If Days = "" Then
                Days = "14"
            End If
            Try

                ' Years below 1978, including the default year 1, send only symbol and days and
                ' drop the series flag.
                If Year(StartDate) < 1978 Then
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/OBV/" & Symbol & "/" & Days, True, True)
                Else
                    ' Only the year goes through ZeroAdded here; month and day are unpadded, so 5
                    ' March 2020 yields a date segment ending "-3-5", followed by "/False" by
                    ' default.
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/OBV/" & Symbol & "/" & Days & "/" & ZeroAdded(Year(StartDate)) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & series, True, True)
                End If

            Catch ex As Exception
                Return "NA"
            End Try

            ' FormatResult runs after the Try, so an exception it raises reaches Excel instead of
            ' becoming "NA".
            Return GeneralFunctions.FormatResult(jSon)
        End Function


        ''' <summary>
        ''' Symbol is Object so Excel can pass any cell type; the license is checked first and
        ''' CheckSymbol is not used. Only a String symbol leads to a request.
        ''' </summary>
        Public Shared Function RelativeStrengthIndex(ByVal Symbol As Object, Optional ByVal Days As String = "14", Optional ByVal StartDate As Date = Nothing)

            ' check for valid license
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If


            If Symbol.GetType().Name = "String" Then


                Dim jSon As String

                Dim webClient As New System.Net.WebClient

                If Days = "" Then
                    Days = "14"
                End If
                Try

                    ' The test is strictly greater than 1978, so a start date in 1978 sends no
                    ' date here, whereas the functions using "< 1978" would include it. No series
                    ' segment is ever added.
                    If Year(StartDate) > 1978 Then
                        ' Month and day are not padded, as in OnBalanceVolume.
                        jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/RSI/" & Symbol & "/" & Days & "/" & ZeroAdded(Year(StartDate)) & "-" & Month(StartDate) & "-" & Day(StartDate), True, True)
                    Else

                        jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/RSI/" & Symbol & "/" & Days, True, True)

                    End If

                Catch ex As Exception
                    Return "NA"
                End Try

                Return GeneralFunctions.FormatResult(jSon)

            End If

            ' Reached only when Symbol is not a String, for example a number, and the cell gets
            ' Nothing.
            Return Nothing
        End Function

        ''' <summary>
        ''' IndicatorCode is inserted into the path as given; for example, "MFI" builds the same
        ''' base URL as MoneyFlowIndex, but without a series flag.
        ''' </summary>
        Public Shared Function TechnicalIndicator(ByVal Symbol As Object, ByVal IndicatorCode As Object, Optional ByVal Days As String = "14", Optional ByVal StartDate As Date = Nothing)

            ' check for valid license
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If


            If Symbol.GetType().Name = "String" Then


                Dim jSon As String

                Dim webClient As New System.Net.WebClient

                If Days = "" Then
                    Days = "14"
                End If

                Try

                    If Year(StartDate) > 1978 Then
                        ' All three date parts go through ZeroAdded here, unlike the date segment
                        ' in RelativeStrengthIndex.
                        jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/" & IndicatorCode & "/" & Symbol & "/" & Days & "/" & ZeroAdded(Year(StartDate)) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)), True, True)
                    Else

                        jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/" & IndicatorCode & "/" & Symbol & "/" & Days, True, True)

                    End If

                Catch ex As Exception
                    Return "NA"
                End Try

                Return GeneralFunctions.FormatResult(jSon)

            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Follows the same flow as OnBalanceVolume with the SMA code, but with a default of 30
        ''' periods that is reapplied when Days is blank.
        ''' </summary>
        Public Shared Function SimpleMovingAverage(ByVal Symbol As String, Optional ByVal Days As String = "30", Optional ByVal StartDate As Date = Nothing, Optional series As String = "False")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            'check for valid license
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            If Days = "" Then
                Days = "30"
            End If

            Dim jSon As String
            Dim webClient As New System.Net.WebClient

            Try

                If Year(StartDate) < 1978 Then
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/SMA/" & Symbol & "/" & Days, True, True)
                Else


                    ' Year, month and day all pass through ZeroAdded, and the series flag ends the
                    ' path, for example .../SMA/ABC/30/<date>/False.
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/SMA/" & Symbol & "/" & Days & "/" &
                    ZeroAdded(Year(StartDate)) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)) & "/" & series, True, True)


                End If
            Catch ex As Exception
                Return "NA"
            End Try


            Return GeneralFunctions.FormatResult(jSon)
        End Function

        ''' <summary>
        ''' Identical to SimpleMovingAverage except for the EMA code in the path.
        ''' </summary>
        Public Shared Function ExponentialMovingAverage(ByVal Symbol As String, Optional ByVal Days As String = "30", Optional ByVal StartDate As Date = Nothing, Optional series As String = "False")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            'check for valid license
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            If Days = "" Then
                Days = "30"
            End If

            Dim jSon As String
            Dim webClient As New System.Net.WebClient

            Try

                If Year(StartDate) < 1978 Then
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/EMA/" & Symbol & "/" & Days, True, True)
                Else


                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/EMA/" & Symbol & "/" & Days & "/" &
                    ZeroAdded(Year(StartDate)) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)) & "/" & series, True, True)


                End If
            Catch ex As Exception
                Return "NA"
            End Try


            Return GeneralFunctions.FormatResult(jSon)
        End Function

        ''' <summary>
        ''' Money flow uses a default of 14 periods, and its dated URL leaves month and day
        ''' unpadded, as in OnBalanceVolume.
        ''' </summary>
        Public Shared Function MoneyFlowIndex(ByVal Symbol As String, Optional ByVal Days As String = "14", Optional ByVal StartDate As Date = Nothing, Optional series As String = "False")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            'check for valid license
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Days = "" Then
                Days = "14"
            End If

            Dim jSon As String
            Dim webClient As New System.Net.WebClient

            Try


                If Year(StartDate) < 1978 Then
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/MFI/" & Symbol & "/" & Days, True, True)
                Else
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/MFI/" & Symbol & "/" & Days & "/" & ZeroAdded(Year(StartDate)) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & series, True, True)
                End If

            Catch ex As Exception
                Return "NA"
            End Try
            Return GeneralFunctions.FormatResult(jSon)
        End Function

        ''' <summary>
        ''' Momentum is the only function here with a default of 10 periods; the same value is
        ''' restored below when Days is blank.
        ''' </summary>
        Public Shared Function Momentum(ByVal Symbol As String, Optional ByVal Days As String = "10", Optional ByVal StartDate As Date = Nothing, Optional series As String = "False")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            'check for valid license
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Days = "" Then
                Days = "10"
            End If


            Dim jSon As String
            Dim webClient As New System.Net.WebClient

            Try

                If Year(StartDate) < 1978 Then
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/MOM/" & Symbol & "/" & Days, True, True)
                Else


                    ' The date format matches OnBalanceVolume: only the year goes through
                    ' ZeroAdded, and series is appended.
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/MOM/" & Symbol & "/" & Days & "/" & ZeroAdded(Year(StartDate)) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & series, True, True)

                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return GeneralFunctions.FormatResult(jSon)
        End Function

        ''' <summary>
        ''' Standard deviation follows the OnBalanceVolume pattern with the STDDEV code and a
        ''' default of 14 periods.
        ''' </summary>
        Public Shared Function StandardDeviationOnClosePrice(ByVal Symbol As String, Optional ByVal Days As String = "14", Optional ByVal StartDate As Date = Nothing, Optional series As String = "False")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            'check for valid license
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Days = "" Then
                Days = "14"
            End If

            Dim jSon As String
            Dim webClient As New System.Net.WebClient

            Try

                If Year(StartDate) < 1978 Then
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/STDDEV/" & Symbol & "/" & Days, True, True)
                Else


                    ' Month and day are unpadded here too, so dates before October send
                    ' single-digit months.
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/STDDEV/" & Symbol & "/" & Days & "/" & ZeroAdded(Year(StartDate)) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & series, True, True)

                End If
            Catch ex As Exception
                Return "NA"
            End Try

            Return GeneralFunctions.FormatResult(jSon)
        End Function

        ''' <summary>
        ''' Average true range follows the same pattern with the ATR code and a default of 14
        ''' periods.
        ''' </summary>
        Public Shared Function AverageTrueRange(ByVal Symbol As String, Optional ByVal Days As String = "14", Optional ByVal StartDate As Date = Nothing, Optional series As String = "False")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            'check for valid license
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Days = "" Then
                Days = "14"
            End If

            Dim jSon As String
            Dim webClient As New System.Net.WebClient

            Try

                If Year(StartDate) < 1978 Then
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/ATR/" & Symbol & "/" & Days, True, True)
                Else


                    ' Any exception while fetching ends in "NA" through the Catch below; the
                    ' default StartDate avoids this dated branch.
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/ATR/" & Symbol & "/" & Days & "/" & ZeroAdded(Year(StartDate)) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & series, True, True)

                End If
            Catch ex As Exception
                Return "NA"
            End Try

            Return GeneralFunctions.FormatResult(jSon)
        End Function

        ''' <summary>
        ''' The midpoint request follows the same pattern with the MIDPOINT code and a default of 14
        ''' periods.
        ''' </summary>
        Public Shared Function MidPointOverPeriod(ByVal Symbol As String, Optional ByVal Days As String = "14", Optional ByVal StartDate As Date = Nothing, Optional series As String = "False")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            'check for valid license
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Days = "" Then
                Days = "14"
            End If

            Dim jSon As String
            Dim webClient As New System.Net.WebClient

            Try

                If Year(StartDate) < 1978 Then
                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/MIDPOINT/" & Symbol & "/" & Days, True, True)
                Else


                    jSon = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/MIDPOINT/" & Symbol & "/" & Days & "/" & ZeroAdded(Year(StartDate)) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & series, True, True)

                End If

            Catch ex As Exception
                Return "NA"
            End Try

            ' As in the other indicator functions, FormatResult runs outside the Try, so only
            ' fetch errors are mapped to "NA".
            Return GeneralFunctions.FormatResult(jSon)
        End Function


    End Class
End Class
