Imports AddinExpress.MSO
Imports System.Runtime.InteropServices
Imports ddfplus
Imports NorriRia.Common
Imports AddinExpress.XL
Imports System.Web.UI
Imports Newtonsoft.Json
Imports System.Data
Imports NorriRia.Properties
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.IO.Compression
Imports NorriRia.Utilities
Imports NorriRia.Utilities.Extensions

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "Formula"

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' No return type is declared, so the result is an Object: either what FormatResult
        ''' produces or a message string.
        ''' </summary>
        Public Shared Function opt_Vol_OI_Historical(ByVal Symbol As String, ByVal OnDate As DateTime, ByVal OptionType As String)
            ' Only this function validates the symbol, and it does so before the licence check. An
            ' invalid symbol returns "NA" even when the licence is not valid.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            ' The licence is checked outside the Try, so an exception from the check reaches Excel
            ' instead of becoming "NA".
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                Try
                    Dim OptionSymbolType As NorriRia.Utilities.OptionSymbols.OptionSymbolType
                    ' An empty or missing flag means both calls and puts.
                    If String.IsNullOrEmpty(OptionType) Then
                        OptionType = "0"
                    Else
                        If Not OptionType.TryParseToOptionSymbolType(OptionSymbolType) Then
                            Return "Call/Put flag has invalid format. Please check your inputs."
                        End If
                    End If
                    ' OptionSymbolType is assigned only by a successful parse. An empty flag
                    ' leaves it at the enum's default, so this mapping, not the "0" set above,
                    ' decides what is sent. Any parsed value whose name is not PUT or CALL is sent
                    ' as "0", meaning both sides. The match is on the enum member's name, so
                    ' renaming those members changes the request.
                    If OptionSymbolType.ToString.ToUpper = "PUT" Then
                        OptionType = "P"
                    ElseIf OptionSymbolType.ToString.ToUpper = "CALL" Then
                        OptionType = "C"
                    Else
                        OptionType = "0"
                    End If

                    Dim sURL As String
                    Dim sDate As String = "0"
                    ' The date is built from the integer Year, Month and Day, so the path does not
                    ' depend on the user's date format settings. The "0" assigned on the line
                    ' before is always overwritten.
                    sDate = Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate))
                    ' Symbol goes into the URL path unchanged, so it must not contain "/", "?" or
                    ' "#", which would change the path or cut it short. A Nothing symbol
                    ' concatenates as an empty string and leaves an empty path segment.
                    sURL = WebClientAlternative_string(publicvars.mainurlforapisetting & "volOIRatioHistorical/" & Symbol & "/" & sDate & "/" & OptionType, True, True)
                    Return FormatResult(sURL)
                Catch ex As Exception
                    ' Any failure in parsing, the request or FormatResult shows as "NA", the same
                    ' value as an invalid symbol, so the cell cannot tell these cases apart.
                    Return "NA"
                End Try
            End If
        End Function

        '''<summary>Returns total historical open interest for all options of a stock on a specific date. Takes three arguments: underlying stock's ticker, date column reference and Direction of options (0 for both call and put, “C” for call, “P” for put). There is no end of day limit for this function's historical time limit.</summary>
        '''<param name="Underlying">Ticker of the underlying stock for which total open interest is to be calculated. Example A6 or GOOG</param>
        '''<param name="PastDate">Historical Date for which total open interest for all options (Call and Put unless specified) is to be returned. Example A5 or 11/5/2020</param>
        '''<param name="Direction">Direction for which total open interest is to be returned. Example “C” or “P” or “0” for both</param>
        '''<returns>Returns total historical open interest for all options of a stock on a specific date.</returns>
        Public Shared Function opt_TotalOpenInterestOptionsHistorical(ByVal Underlying As String, ByVal PastDate As DateTime, ByVal Direction As String)
            ' Unlike opt_Vol_OI_Historical, Underlying is not checked. A Nothing value
            ' concatenates as an empty string and leaves an empty path segment.
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                Try
                    Dim OptionSymbolType As NorriRia.Utilities.OptionSymbols.OptionSymbolType
                    If String.IsNullOrEmpty(Direction) Then
                        Direction = "0"
                    Else
                        If Not Direction.TryParseToOptionSymbolType(OptionSymbolType) Then
                            Return "Call/Put flag has invalid format. Please check your inputs."
                        End If
                    End If
                    ' Same flag mapping as in opt_Vol_OI_Historical: only PUT and CALL become "P"
                    ' and "C", and everything else becomes "0".
                    If OptionSymbolType.ToString.ToUpper = "PUT" Then
                        Direction = "P"
                    ElseIf OptionSymbolType.ToString.ToUpper = "CALL" Then
                        Direction = "C"
                    Else
                        Direction = "0"
                    End If

                    Dim sURL As String
                    Dim sDate As String = "0"
                    sDate = Year(PastDate) & "-" & ZeroAdded(Month(PastDate)) & "-" & ZeroAdded(Day(PastDate))
                    sURL = WebClientAlternative_string(publicvars.mainurlforapisetting & "totalOpenInterestOptionsHistorical/" & Underlying & "/" & sDate & "/" & Direction, True, True)
                    Return FormatResult(sURL)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        '''<summary>Returns total historical volume for all options of a stock on a specific date. Takes three arguments: underlying stock's ticker, date column reference and Direction of option (0 for both call and put, “C” for call, “P” for put). There is no end of day limit for this function's historical time limit.</summary>
        '''<param name="Underlying">Ticker of the underlying stock for which total volume is to be calculated. Example A6 or GOOG</param>
        '''<param name="PastDate">Date for which total volume for all options (Call and Put unless specified) is to be calculated. Example A5 or 11/5/2020</param>
        '''<param name="Direction">Direction for which total volume is to be returned. Example “C” or “P” or “0” for both</param>
        '''<returns>Returns total historical volume for all options of a stock on a specific date.</returns>
        Public Shared Function opt_TotalVolumeOptionsHistorical(ByVal Underlying As String, ByVal PastDate As DateTime, ByVal Direction As String)
            ' Underlying is not checked here either, and it goes into the path unchanged.
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                Try
                    Dim OptionSymbolType As NorriRia.Utilities.OptionSymbols.OptionSymbolType
                    If String.IsNullOrEmpty(Direction) Then
                        Direction = "0"
                    Else
                        If Not Direction.TryParseToOptionSymbolType(OptionSymbolType) Then
                            Return "Call/Put flag has invalid format. Please check your inputs."
                        End If
                    End If
                    ' Same flag mapping as in opt_Vol_OI_Historical.
                    If OptionSymbolType.ToString.ToUpper = "PUT" Then
                        Direction = "P"
                    ElseIf OptionSymbolType.ToString.ToUpper = "CALL" Then
                        Direction = "C"
                    Else
                        Direction = "0"
                    End If

                    Dim sURL As String
                    Dim sDate As String = "0"
                    sDate = Year(PastDate) & "-" & ZeroAdded(Month(PastDate)) & "-" & ZeroAdded(Day(PastDate))
                    sURL = WebClientAlternative_string(publicvars.mainurlforapisetting & "totalVolumeOptionsHistorical/" & Underlying & "/" & sDate & "/" & Direction, True, True)
                    Return FormatResult(sURL)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        '''<summary>Option Activity is unusual when the current day's volume is significantly higher than the average daily volume typically observed over a period of time. (For e.g. over the past 30 calendar days OR over the past 1 month OR over the past 20 trading days OR from Jan 01, YYYY till Dec 31, YYYY). This function returns top option strikes (ticker or description) across all option instruments which are seeing significantly higher than normal volume on the passed-in number of rows. </summary>
        '''<param name="NumberOfRecords">Number of records to be returned.</param>
        '''<param name="OptionType">Type of option (Calls/Puts). Pass Null or “C” for Calls and "P" for Puts.</param>
        '''<returns>Returns a Unusual Option Volume above the typical options volume</returns>
        Public Shared Function opt_UnusualOptionVolScanEOD(ByVal NumberOfRecords As Integer, Optional ByVal OptionType As String = "", Optional Country As String = "", Optional InstrumentType As String = "")
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                ' Scans print a whole table into the sheet. When the calling cell is not the
                ' active cell, the cell's cached value is returned and nothing is fetched or
                ' printed, so a general recalculation does not call the service or overwrite the
                ' sheet again. This check sits outside the Try, so an exception here does not
                ' become "NA".
                If Not IsCallerActiveCell() Then
                    Return GetCallerCachedValue()
                End If
            End If

            Try
                ' Zero or negative counts are replaced by 2. The leader scans further down pass
                ' NumberOfRecords through unchanged.
                If NumberOfRecords <= 0 Then
                    NumberOfRecords = 2
                End If

                Dim OptionSymbolType As NorriRia.Utilities.OptionSymbols.OptionSymbolType
                If String.IsNullOrEmpty(OptionType) Then
                    OptionType = "0"
                Else
                    If Not OptionType.TryParseToOptionSymbolType(OptionSymbolType) Then
                        Return "Call/Put flag has invalid format. Please check your inputs."
                    End If
                End If

                ' The default country is US.
                If String.IsNullOrEmpty(Country) Then
                    Country = CountryCode.US.ToString
                Else
                    ' The code "IN" in any case, or any text containing "India", selects IN. Every
                    ' other non-empty value falls back to US, so only these two country codes ever
                    ' reach the URL.
                    If Country.Trim.ToUpper = CountryCode.IN.ToString Or Country.ToUpper.Contains("INDIA") Then
                        Country = CountryCode.IN.ToString
                    Else
                        Country = CountryCode.US.ToString
                    End If
                End If

                ' InstrumentType is sent as given apart from this default and is not checked
                ' against any list.
                If String.IsNullOrEmpty(InstrumentType) Then
                    InstrumentType = "0"
                End If

                ' The flag is mapped only after Country and InstrumentType are set. Their order
                ' does not matter, because none of them reads another.
                If OptionSymbolType.ToString.ToUpper = "PUT" Then
                    OptionType = "P"
                ElseIf OptionSymbolType.ToString.ToUpper = "CALL" Then
                    OptionType = "C"
                Else
                    OptionType = "0"
                End If

                ' The table is fetched before the overwrite prompt. A failed fetch therefore
                ' returns "NA" without asking, and a cancelled prompt still costs one request.
                Dim res_datatable As DataTable = AddinModule.CurrentInstance.url_value_data_table(publicvars.mainurlforapisetting & "unusualOptionVolScanEOD/" & NumberOfRecords & "/" & OptionType & "/" & Country & "/" & InstrumentType)

                ' Returning "Cancelled" leaves the sheet untouched.
                If Not ShowOverwriteWarningIfNeeded() Then
                    Return "Cancelled"
                End If
                ExcelHelper.PrintDataTable(res_datatable)
                ' The formula cell shows the function name as its value, and the data goes to the
                ' cells written by PrintDataTable.
                Return "opt_UnusualOptionVolScanEOD"
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        '''<summary>It is unusual when both the current day’s option volume as well as the option open interest, by strike, is significantly higher than the average daily volume and the average end of day open interest typically observed over a period of time. This function returns top option strikes (ticker or description) across all option instruments which are seeing significantly higher than normal volume and open interest on the passed-in number of rows.</summary>
        '''<param name="NumberOfRecords">Number of records to be returned.</param>
        '''<param name="OptionType">Type of option (Calls/Puts). Pass Null or “C” for Calls and "P" for Puts</param>
        '''<returns>Returns a Unusual Option Volume and Open Interest above the typical options volume and open interest.</returns>
        Public Shared Function opt_UnusualOptionVolOIScanEOD(ByVal NumberOfRecords As Integer, Optional ByVal OptionType As String = "0", Optional Country As String = "", Optional InstrumentType As String = "")
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                If Not IsCallerActiveCell() Then
                    Return GetCallerCachedValue()
                End If
            End If

            Try
                ' Same count rule as in opt_UnusualOptionVolScanEOD: values of zero or less become
                ' 2.
                If NumberOfRecords <= 0 Then
                    NumberOfRecords = 2
                End If

                Dim OptionSymbolType As NorriRia.Utilities.OptionSymbols.OptionSymbolType
                ' In this function OptionType defaults to "0", which is not empty. An omitted flag
                ' therefore goes through TryParseToOptionSymbolType instead of the empty-string
                ' shortcut that the sibling scans take.
                If String.IsNullOrEmpty(OptionType) Then
                    OptionType = "0"
                Else
                    If Not OptionType.TryParseToOptionSymbolType(OptionSymbolType) Then
                        Return "Call/Put flag has invalid format. Please check your inputs."
                    End If
                End If

                ' Same country rule as in opt_UnusualOptionVolScanEOD.
                If String.IsNullOrEmpty(Country) Then
                    Country = CountryCode.US.ToString
                Else
                    If Country.Trim.ToUpper = CountryCode.IN.ToString Or Country.ToUpper.Contains("INDIA") Then
                        Country = CountryCode.IN.ToString
                    Else
                        Country = CountryCode.US.ToString
                    End If
                End If

                If String.IsNullOrEmpty(InstrumentType) Then
                    InstrumentType = "0"
                End If

                ' Same flag mapping as in opt_Vol_OI_Historical.
                If OptionSymbolType.ToString.ToUpper = "PUT" Then
                    OptionType = "P"
                ElseIf OptionSymbolType.ToString.ToUpper = "CALL" Then
                    OptionType = "C"
                Else
                    OptionType = "0"
                End If

                Dim res_datatable As DataTable = AddinModule.CurrentInstance.url_value_data_table(publicvars.mainurlforapisetting & "unusualOptionVolOIScanEOD/" & NumberOfRecords & "/" & OptionType & "/" & Country & "/" & InstrumentType)

                If Not ShowOverwriteWarningIfNeeded() Then
                    Return "Cancelled"
                End If
                ExcelHelper.PrintDataTable(res_datatable)
                Return "opt_UnusualOptionVolOIScanEOD"
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        '''<summary>Option open interest is unusual when it is significantly higher than the average end of day open interest typically observed over a period of time. This function returns top option strikes (ticker or description) across all option instruments which are sitting on significantly higher than normal open interest for the passed-in number of rows.</summary>
        '''<param name="NumberOfRecords">Number of records to be returned.</param>
        '''<param name="OptionType">Type of option (Calls/Puts). Pass Null or “C” for Calls and "P" for Puts</param>
        '''<returns>Returns Unusual Options Open Interest above the typical options open interest.</returns>
        Public Shared Function opt_UnusualOptionOIScanEOD(ByVal NumberOfRecords As Integer, Optional ByVal OptionType As String = "", Optional Country As String = "", Optional InstrumentType As String = "")
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                If Not IsCallerActiveCell() Then
                    Return GetCallerCachedValue()
                End If
            End If

            Try
                ' Same count rule: values of zero or less become 2.
                If NumberOfRecords <= 0 Then
                    NumberOfRecords = 2
                End If

                Dim OptionSymbolType As NorriRia.Utilities.OptionSymbols.OptionSymbolType
                If String.IsNullOrEmpty(OptionType) Then
                    OptionType = "0"
                Else
                    If Not OptionType.TryParseToOptionSymbolType(OptionSymbolType) Then
                        Return "Call/Put flag has invalid format. Please check your inputs."
                    End If
                End If

                ' Same country rule as in opt_UnusualOptionVolScanEOD.
                If String.IsNullOrEmpty(Country) Then
                    Country = CountryCode.US.ToString
                Else
                    If Country.Trim.ToUpper = CountryCode.IN.ToString Or Country.ToUpper.Contains("INDIA") Then
                        Country = CountryCode.IN.ToString
                    Else
                        Country = CountryCode.US.ToString
                    End If
                End If

                If String.IsNullOrEmpty(InstrumentType) Then
                    InstrumentType = "0"
                End If

                ' Same flag mapping as in opt_Vol_OI_Historical.
                If OptionSymbolType.ToString.ToUpper = "PUT" Then
                    OptionType = "P"
                ElseIf OptionSymbolType.ToString.ToUpper = "CALL" Then
                    OptionType = "C"
                Else
                    OptionType = "0"
                End If

                Dim res_datatable As DataTable = AddinModule.CurrentInstance.url_value_data_table(publicvars.mainurlforapisetting & "unusualOptionOIScanEOD/" & NumberOfRecords & "/" & OptionType & "/" & Country & "/" & InstrumentType)

                If Not ShowOverwriteWarningIfNeeded() Then
                    Return "Cancelled"
                End If
                ExcelHelper.PrintDataTable(res_datatable)
                Return "opt_UnusualOptionOIScanEOD"
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        '''<summary>Stock options activity is unusual when both the current day’s volume and open interest, across all contracts for a stock, is significantly higher than the average daily volume and average end of day open interest typically observed over a period of time. This function returns top stocks (ticker or description) across all option instruments which are seeing significantly higher than normal volume and open interest on the passed-in number of rows</summary>
        '''<param name="NumberOfRecords">Number of records to be returned.</param>
        '''<returns>Returns Unusual Stock Options activity above the typical stock option activity.</returns>
        Public Shared Function opt_UnusualStockOptionsActivity(ByVal NumberOfRecords As Integer, Optional Country As String = "", Optional InstrumentType As String = "")
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                If Not IsCallerActiveCell() Then
                    Return GetCallerCachedValue()
                End If
            End If

            Try
                ' Same country rule as in opt_UnusualOptionVolScanEOD. This scan takes no call/put
                ' flag.
                If String.IsNullOrEmpty(Country) Then
                    Country = CountryCode.US.ToString
                Else
                    If Country.Trim.ToUpper = CountryCode.IN.ToString Or Country.ToUpper.Contains("INDIA") Then
                        Country = CountryCode.IN.ToString
                    Else
                        Country = CountryCode.US.ToString
                    End If
                End If

                If String.IsNullOrEmpty(InstrumentType) Then
                    InstrumentType = "0"
                End If

                ' Five stock-level scans share the unusualOptionsScanEOD endpoint and differ only
                ' in the metric segment: vol_oi, volume, oi, oi_change or vol_change.
                ' NumberOfRecords is not clamped here, so zero or negative values go to the
                ' service unchanged.
                Dim res_datatable As DataTable = AddinModule.CurrentInstance.url_value_data_table(publicvars.mainurlforapisetting & "unusualOptionsScanEOD/vol_oi/" & NumberOfRecords & "/" & Country & "/" & InstrumentType)

                If Not ShowOverwriteWarningIfNeeded() Then
                    Return "Cancelled"
                End If
                ExcelHelper.PrintDataTable(res_datatable)
                Return "opt_UnusualStockOptionsActivity"
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        '''<summary>Option Chain Snapshot is the data that represents all the call and put options for a given underlying stock. Key attributes of an option contract include bid, ask, last price, volume, open interest, Greeks, implied volatility, option symbol and type.This function returns the option chain for a specified past end of day date. There is no historical period limit for this function.</summary>
        '''<param name="Underlying">Ticker of the underlying stock for which option chain info is to be returned. Example: GOOG</param>
        '''<param name="OnDate">Date for which option chain info for the underlying stock is to be returned. Example: A5</param>
        '''<returns>Returns the option chain for a specified past end of day date.</returns>
        Public Shared Function opt_HistoricalOptionChain(ByVal Underlying As String, ByVal OnDate As DateTime)
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                ' Same active-cell rule as the scans above: only the active cell fetches and
                ' prints the chain.
                If Not IsCallerActiveCell() Then
                    Return GetCallerCachedValue()
                End If
            End If

            Try
                Dim res_datatable As DataTable
                Dim sDate As String = "0"
                sDate = Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate))
                ' Only this function trims and upper-cases the ticker. A Nothing Underlying throws
                ' here and is returned as "NA".
                res_datatable = AddinModule.CurrentInstance.url_value_data_table(publicvars.mainurlforapisetting & "historicalOptionChain/" & Underlying.Trim.ToUpper & "/" & sDate)
                ' The chain is fetched before the prompt, so cancelling still costs one request.
                If Not ShowOverwriteWarningIfNeeded() Then
                    Return "Cancelled"
                End If
                ExcelHelper.PrintDataTable(res_datatable)
                Return "opt_HistoricalOptionChain"

            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        '''<summary>Typically, option volume spikes when many traders are allocating resources to a specific sector or strike via options. Option volume leaders are option instruments sorted in descending order of their end of day volume. This function returns top option instruments (ticker or description) in descending order of their end of day volume for the passed-in number of rows.</summary>
        '''<param name="NumberOfRecords">Number of records to be returned.</param>
        '''<returns>Returns option instruments (ticker or description) in descending order of their end of day volume.</returns>
        Public Shared Function opt_OptionsVolumeLeaders(ByVal NumberOfRecords As Integer, Optional Country As String = "", Optional InstrumentType As String = "")
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                If Not IsCallerActiveCell() Then
                    Return GetCallerCachedValue()
                End If
            End If

            Try

                ' Same country rule as in opt_UnusualOptionVolScanEOD.
                If String.IsNullOrEmpty(Country) Then
                    Country = CountryCode.US.ToString
                Else
                    If Country.Trim.ToUpper = CountryCode.IN.ToString Or Country.ToUpper.Contains("INDIA") Then
                        Country = CountryCode.IN.ToString
                    Else
                        Country = CountryCode.US.ToString
                    End If
                End If

                If String.IsNullOrEmpty(InstrumentType) Then
                    InstrumentType = "0"
                End If

                ' The metric segment "volume" selects volume leaders. The count is passed through
                ' without a lower bound.
                Dim res_datatable As DataTable = AddinModule.CurrentInstance.url_value_data_table(publicvars.mainurlforapisetting & "unusualOptionsScanEOD/volume/" & NumberOfRecords & "/" & Country & "/" & InstrumentType)
                If Not ShowOverwriteWarningIfNeeded() Then
                    Return "Cancelled"
                End If
                ExcelHelper.PrintDataTable(res_datatable)
                Return "opt_OptionsVolumeLeaders"

            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        '''<summary>Option open interest is the accumulated open orders of option contracts in the market through the life cycle of the option contract. Typically, when option open interest spikes it indicates a heightened interest that comes with options for many traders to allocate resources to a specific sector or strike. Option open interest leaders are option instruments sorted in descending order of their open interest from a past end of day. This function returns top option instruments (ticker or description) in descending order of their end of day open interest for the passed-in number of rows.</summary>
        '''<param name="NumberOfRecords">Number of records to be returned.</param>
        '''<returns>Returns option instruments (ticker or description) in descending order of their end of day open interest.</returns>
        Public Shared Function opt_OptionsOILeaders(ByVal NumberOfRecords As Integer, Optional Country As String = "", Optional InstrumentType As String = "")
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                If Not IsCallerActiveCell() Then
                    Return GetCallerCachedValue()
                End If
            End If

            Try

                ' Same country rule as in opt_UnusualOptionVolScanEOD.
                If String.IsNullOrEmpty(Country) Then
                    Country = CountryCode.US.ToString
                Else
                    If Country.Trim.ToUpper = CountryCode.IN.ToString Or Country.ToUpper.Contains("INDIA") Then
                        Country = CountryCode.IN.ToString
                    Else
                        Country = CountryCode.US.ToString
                    End If
                End If

                If String.IsNullOrEmpty(InstrumentType) Then
                    InstrumentType = "0"
                End If

                ' The metric segment "oi" selects open-interest leaders. The count is passed
                ' through without a lower bound.
                Dim res_datatable As DataTable = AddinModule.CurrentInstance.url_value_data_table(publicvars.mainurlforapisetting & "unusualOptionsScanEOD/oi/" & NumberOfRecords & "/" & Country & "/" & InstrumentType)
                If Not ShowOverwriteWarningIfNeeded() Then
                    Return "Cancelled"
                End If
                ExcelHelper.PrintDataTable(res_datatable)
                Return "opt_OptionsOILeaders"

            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        '''<summary>Option Open Interest change is derived by taking the difference in open interest from the current day to the previous day. When option open interest change spikes it indicates a heightened interest that comes with options for many traders to allocate resources to a specific sector or strike. Option open interest change leaders are option instruments sorted in descending order of their open interest change from a past end of day. This function returns top option instruments (ticker or description) in descending order of their end of day open interest change for the passed-in number of rows.</summary>
        '''<param name="NumberOfRecords">Number of records to be returned.</param>
        '''<returns>Returns option instruments (ticker or description) in descending order of their end of day open interest change.</returns>
        Public Shared Function opt_OptionsChangeInOILeaders(ByVal NumberOfRecords As Integer, Optional Country As String = "", Optional InstrumentType As String = "")
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                If Not IsCallerActiveCell() Then
                    Return GetCallerCachedValue()
                End If
            End If

            Try

                ' Same country rule as in opt_UnusualOptionVolScanEOD.
                If String.IsNullOrEmpty(Country) Then
                    Country = CountryCode.US.ToString
                Else
                    If Country.Trim.ToUpper = CountryCode.IN.ToString Or Country.ToUpper.Contains("INDIA") Then
                        Country = CountryCode.IN.ToString
                    Else
                        Country = CountryCode.US.ToString
                    End If
                End If

                If String.IsNullOrEmpty(InstrumentType) Then
                    InstrumentType = "0"
                End If
                ' The metric segment "oi_change" selects open-interest change leaders. The count
                ' is passed through without a lower bound.
                Dim res_datatable As DataTable = AddinModule.CurrentInstance.url_value_data_table(publicvars.mainurlforapisetting & "unusualOptionsScanEOD/oi_change/" & NumberOfRecords & "/" & Country & "/" & InstrumentType)
                If Not ShowOverwriteWarningIfNeeded() Then
                    Return "Cancelled"
                End If
                ExcelHelper.PrintDataTable(res_datatable)
                Return "opt_OptionsChangeInOILeaders"

            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        '''<summary>Option volume change is derived by taking the difference in total volume of option for a day from the current day compared to its total volume from the previous day. When option volume change spikes it indicates a heightened interest that comes with options for many traders to allocate resources to a specific sector or strike. Option volume change leaders are option instruments sorted in descending order of their volume change from a past end of day. This function returns top option instruments (ticker or description) in descending order of their end of day volume change for the passed-in number of rows.</summary>
        '''<param name="NumberOfRecords">Number of records to be returned.</param>
        '''<returns>Returns option instruments (ticker or description) in descending order of their end of day volume change.</returns>
        Public Shared Function opt_OptionsChangeInVolumeLeaders(ByVal NumberOfRecords As Integer, Optional Country As String = "", Optional InstrumentType As String = "")
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                If Not IsCallerActiveCell() Then
                    Return GetCallerCachedValue()
                End If
            End If

            Try

                ' Same country rule as in opt_UnusualOptionVolScanEOD.
                If String.IsNullOrEmpty(Country) Then
                    Country = CountryCode.US.ToString
                Else
                    If Country.Trim.ToUpper = CountryCode.IN.ToString Or Country.ToUpper.Contains("INDIA") Then
                        Country = CountryCode.IN.ToString
                    Else
                        Country = CountryCode.US.ToString
                    End If
                End If

                If String.IsNullOrEmpty(InstrumentType) Then
                    InstrumentType = "0"
                End If
                ' The metric segment "vol_change" selects volume change leaders. The count is
                ' passed through without a lower bound.
                Dim res_datatable As DataTable = AddinModule.CurrentInstance.url_value_data_table(publicvars.mainurlforapisetting & "unusualOptionsScanEOD/vol_change/" & NumberOfRecords & "/" & Country & "/" & InstrumentType)
                If Not ShowOverwriteWarningIfNeeded() Then
                    Return "Cancelled"
                End If
                ExcelHelper.PrintDataTable(res_datatable)
                Return "opt_OptionsChangeInVolumeLeaders"

            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' The Greek functions send no call/put flag; the request carries only Symbol, the Greek
        ''' name and the date. The path order is optionGreeks/Symbol/greek/date, with the date last,
        ''' unlike the other endpoints where the date comes after the ticker.
        ''' </summary>
        Public Shared Function opt_DeltaHistorical(ByVal Symbol As String, ByVal OnDate As DateTime)

            ' There is no Else here, but the Return exits the function, so an invalid licence
            ' behaves as it does in the other functions. The symbol is not validated.
            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim sURL As String
                Dim sDate As String = "0"
                sDate = Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate))
                ' Symbol goes into the path unchanged, so it must not contain "/", "?" or "#".
                sURL = WebClientAlternative_string(publicvars.mainurlforapisetting & "optionGreeks/" & Symbol & "/delta/" & sDate, True, True)
                Return FormatResult(sURL)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same request as opt_DeltaHistorical, with "gamma" as the Greek segment.
        ''' </summary>
        Public Shared Function opt_GammaHistorical(ByVal Symbol As String, ByVal OnDate As DateTime)

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim sURL As String
                Dim sDate As String = "0"
                sDate = Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate))
                sURL = WebClientAlternative_string(publicvars.mainurlforapisetting & "optionGreeks/" & Symbol & "/gamma/" & sDate, True, True)
                Return FormatResult(sURL)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same request as opt_DeltaHistorical, with "impvol" as the Greek segment.
        ''' </summary>
        Public Shared Function opt_ImpliedVolatilityHistorical(ByVal Symbol As String, ByVal OnDate As DateTime)

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim sURL As String
                Dim sDate As String = "0"
                sDate = Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate))
                sURL = WebClientAlternative_string(publicvars.mainurlforapisetting & "optionGreeks/" & Symbol & "/impvol/" & sDate, True, True)
                Return FormatResult(sURL)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same request as opt_DeltaHistorical, with "theta" as the Greek segment.
        ''' </summary>
        Public Shared Function opt_ThetaHistorical(ByVal Symbol As String, ByVal OnDate As DateTime)

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim sURL As String
                Dim sDate As String = "0"
                sDate = Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate))
                sURL = WebClientAlternative_string(publicvars.mainurlforapisetting & "optionGreeks/" & Symbol & "/theta/" & sDate, True, True)
                Return FormatResult(sURL)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same request as opt_DeltaHistorical, with "vega" as the Greek segment.
        ''' </summary>
        Public Shared Function opt_VegaHistorical(ByVal Symbol As String, ByVal OnDate As DateTime)

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim sURL As String
                Dim sDate As String = "0"
                sDate = Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate))
                sURL = WebClientAlternative_string(publicvars.mainurlforapisetting & "optionGreeks/" & Symbol & "/vega/" & sDate, True, True)
                Return FormatResult(sURL)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same request as opt_DeltaHistorical, with "rho" as the Greek segment.
        ''' </summary>
        Public Shared Function opt_RhoHistorical(ByVal Symbol As String, ByVal OnDate As DateTime)

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim sURL As String
                Dim sDate As String = "0"
                sDate = Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate))
                sURL = WebClientAlternative_string(publicvars.mainurlforapisetting & "optionGreeks/" & Symbol & "/rho/" & sDate, True, True)
                Return FormatResult(sURL)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

    End Class

#End Region

End Class
