' Exposes earnings-estimate fields to Excel as shared worksheet functions on the nested
' XLLContainer class of an Add-in Express XLL module, with one function per server field. Every
' function follows the same path. ExcelHelper.CheckSymbol screens the ticker and
' Licensing.IsLicenseValid gates the request. WebClientAlternative_string then fetches a string
' from publicvars.mainurlforapisetting followed by "EarningEstimates/", the function's own name, a
' slash and the trimmed symbol, and GeneralFunctions.FormatResult turns that reply into the cell
' value. The class keeps no state or cache of its own; the base URL and the license message msg
' come from outside it.
Option Explicit On

Imports AddinExpress.MSO
Imports NorriRia.MstablesWebClient

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    ''' <summary>
    ''' All spreadsheet addin functions goes here.  They must be shared. The default naming is Functionname_FriendlyName
    ''' </summary>
    ''' <remarks></remarks>
    Partial Friend Class XLLContainer

#Region "Excel Function Declaration"

        'Any method you add, make sure that it is shared - that excel functions and gets called
        '**NOTE:** Make sure that any excel method you add is UNIQUE!!


#Region "Symbols_EarningsEstimates_Functions"
        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr1_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr1_value(Symbol As String)
            ' The ticker is screened first. A rejected symbol ends the call here, so neither the
            ' license check nor the network request runs for it.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr1_value/MSFT
            Dim x As New Net.WebClient
            ' An invalid license returns msg rather than "NA", so the cell can show licensing text
            ' that differs from missing data. The check sits before the Try, so no request is sent
            ' while it fails.
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Builds the request path from the base URL, the EarningEstimates segment, this
                ' function's own name and the symbol. For Symbol " MSFT " the trim gives "MSFT",
                ' so the path ends in
                ' ".../EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr1_value/MSFT".
                ' Trim removes only outer whitespace and keeps the letter case.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr1_value/" & Symbol.Trim(), True, True)
                ' The raw reply is not returned directly. FormatResult decides what the cell
                ' receives, so every function in this class presents its result in the same form.
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                ' Any exception thrown by WebClientAlternative_string or by FormatResult becomes
                ' "NA". The cell then gets the same text as for a rejected symbol, so the two
                ' cases cannot be told apart from the sheet.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr2_monthYear data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr2_monthYear(Symbol As String)
            ' The function has no As clause, so it returns Object. That lets it hand back either
            ' this "NA" string or whatever FormatResult produces.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr2_monthYear/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Differs from its neighbours only in the endpoint name, which ends in
                ' days7Ago_fr2_monthYear. A symbol of "xyz" requests
                ' ".../EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr2_monthYear/xyz",
                ' with the case unchanged.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr2_monthYear/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr2_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr2_value(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr2_value/MSFT
            Dim x As New Net.WebClient
            ' Order matters here: the symbol check has already passed, and the license check must
            ' come before the Try so that an unlicensed call never reaches the server.
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' The value and monthYear functions for the same days7Ago_fr2 field share every
                ' path segment except the last word of the endpoint name. Here that word is value.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr2_value/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr2_monthYear data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr2_monthYear(Symbol As String)
            ' Starts the days60Ago group. Its eight functions differ only in qr1, qr2, fr1 or fr2
            ' and in the monthYear or value suffix, and each keeps the same screening order.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr2_monthYear/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' The endpoint name is written out as a literal and does not follow the method
                ' name. If the method is renamed, this string must still name
                ' days60Ago_qr2_monthYear, or the function will request a different field.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr2_monthYear/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr2_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr2_value(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr2_value/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Symbol.Trim runs inside the Try. If a Nothing symbol ever got past CheckSymbol,
                ' the resulting exception would still end in the Catch and return "NA".
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr2_value/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                ' The Catch takes every exception type, so a failure in the days60Ago_qr2_value
                ' request never propagates to Excel.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr1_monthYear data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr1_monthYear(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr1_monthYear/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests the days60Ago_qr1_monthYear field. The path segment is spelled
                ' EarningEstimates, while the endpoint name starts with EarningsEstimates; both
                ' spellings are kept exactly as written.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr1_monthYear/" & Symbol.Trim(), True, True)
                ' On success the value is returned from inside the Try. The Catch is reached only
                ' when FormatResult or the fetch throws.
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr1_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr1_value(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr1_value/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' For " MSFT" the leading space is trimmed, and the request targets
                ' ".../EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr1_value/MSFT".
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_qr1_value/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr1_monthYear data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr1_monthYear(Symbol As String)
            ' A symbol that fails CheckSymbol returns before msg is consulted, so an unlicensed
            ' user entering a bad ticker sees "NA" rather than the license message.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr1_monthYear/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Only the endpoint name days60Ago_fr1_monthYear distinguishes this request from
                ' the other seven in its group.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr1_monthYear/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr1_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr1_value(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr1_value/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' The two True arguments are passed the same way by every function in this class.
                ' Changing them here alters only the days60Ago_fr1_value request.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr1_value/" & Symbol.Trim(), True, True)
                ' Whatever string the server returns for days60Ago_fr1_value, FormatResult alone
                ' decides how it appears in the cell.
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr2_monthYear data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr2_monthYear(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr2_monthYear/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests days60Ago_fr2_monthYear. The path is concatenated with + and &
                ' together, and both join strings here because the parts are strings.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr2_monthYear/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr2_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr2_value(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr2_value/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Last function of the days60Ago group. Its path ends in days60Ago_fr2_value
                ' followed by the trimmed symbol.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days60Ago_fr2_value/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                ' A failure here yields "NA", the same text the symbol check returns, so a
                ' blank-looking "NA" cell may mean either case.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr2_monthYear data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr2_monthYear(Symbol As String)
            ' Starts the days30Ago group, which mirrors the days60Ago group field for field and
            ' varies only in that segment of the endpoint name.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr2_monthYear/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests days30Ago_qr2_monthYear. For "xyz " the trailing space is removed,
                ' giving ".../days30Ago_qr2_monthYear/xyz".
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr2_monthYear/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr2_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr2_value(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr2_value/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests days30Ago_qr2_value. The class keeps no cache, so each evaluation of
                ' the cell goes through WebClientAlternative_string again.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr2_value/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr1_monthYear data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr1_monthYear(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr1_monthYear/MSFT
            Dim x As New Net.WebClient
            ' msg is returned as is. Whatever text it holds when the license check fails is what
            ' the cell shows for every function here.
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests days30Ago_qr1_monthYear, the monthYear counterpart of the value request
                ' below.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr1_monthYear/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr1_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr1_value(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr1_value/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests days30Ago_qr1_value. Only this endpoint segment differs from the
                ' qr1_monthYear function above.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_qr1_value/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr1_monthYear data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr1_monthYear(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr1_monthYear/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests days30Ago_fr1_monthYear. If a new field is added by copying this
                ' function, the method name and this literal must both be changed and kept unique.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr1_monthYear/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr1_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr1_value(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr1_value/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests days30Ago_fr1_value. The trimmed symbol is appended without any further
                ' encoding.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr1_value/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr2_monthYear data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr2_monthYear(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr2_monthYear/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr2_monthYear/" & Symbol.Trim(), True, True)
                ' FormatResult is also inside the Try, so an exception it raises for an unexpected
                ' days30Ago_fr2_monthYear reply ends as "NA" as well.
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr2_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr2_value(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr2_value/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Last of the days30Ago group. The path ends in days30Ago_fr2_value and the
                ' trimmed symbol.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days30Ago_fr2_value/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr2_monthYear data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr2_monthYear(Symbol As String)
            ' Starts the currentEst group, which follows the same field layout as the days30Ago
            ' and days60Ago groups.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr2_monthYear/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests currentEst_qr2_monthYear. For " MSFT " the path ends in
                ' ".../EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr2_monthYear/MSFT".
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr2_monthYear/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr2_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr2_value(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr2_value/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests currentEst_qr2_value. Apart from that segment, the request is identical
                ' to the one above.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr2_value/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_monthYear data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_monthYear(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_monthYear/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests currentEst_qr1_monthYear. The same screening order applies: symbol
                ' first, then license, then the request.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_monthYear/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_value(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_value/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests currentEst_qr1_value. Any exception during the fetch or formatting
                ' falls to the Catch below.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_value/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr1_monthYear data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr1_monthYear(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr1_monthYear/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests currentEst_fr1_monthYear. The endpoint name is a literal, so a rename
                ' of the method leaves this request unchanged.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr1_monthYear/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr1_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr1_value(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr1_value/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests currentEst_fr1_value. Trim affects only the symbol, not the base URL
                ' taken from publicvars.mainurlforapisetting.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr1_value/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr2_monthYear data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr2_monthYear(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr2_monthYear/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests currentEst_fr2_monthYear. The result passes through FormatResult like
                ' every other field here.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr2_monthYear/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr2_value data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr2_value(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr2_value/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Last of the currentEst group. The path ends in currentEst_fr2_value and the
                ' trimmed symbol.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr2_value/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_dateMostRecentEstimate_currentTarget data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_dateMostRecentEstimate_currentTarget(Symbol As String)
            ' Starts the dateMostRecentEstimate functions. Their endpoint names drop the
            ' consensusEpsEstimatesTrends part but keep the same screening and request steps.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_dateMostRecentEstimate_currentTarget/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests dateMostRecentEstimate_currentTarget. For "MSFT" the path ends in
                ' ".../EarningsEstimates_dateMostRecentEstimate_currentTarget/MSFT".
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_dateMostRecentEstimate_currentTarget/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_dateMostRecentEstimate_weeks2Ago data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_dateMostRecentEstimate_weeks2Ago(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_dateMostRecentEstimate_weeks2Ago/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests dateMostRecentEstimate_weeks2Ago. The functions in this region appear
                ' in the order weeks2Ago, weeks1Ago, weeks3Ago, so look each one up by name rather
                ' than by position.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_dateMostRecentEstimate_weeks2Ago/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_dateMostRecentEstimate_weeks1Ago data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_dateMostRecentEstimate_weeks1Ago(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_dateMostRecentEstimate_weeks1Ago/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests dateMostRecentEstimate_weeks1Ago. Only this endpoint segment separates
                ' it from the weeks2Ago and weeks3Ago functions.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_dateMostRecentEstimate_weeks1Ago/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Get EarningsEstimates_dateMostRecentEstimate_weeks3Ago data
        ''' </summary>
        ''' <param name="Symbol"></param>
        ''' <returns></returns>
        Public Shared Function EarningsEstimates_dateMostRecentEstimate_weeks3Ago(Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            'EarningEstimates/EarningsEstimates_dateMostRecentEstimate_weeks3Ago/MSFT
            Dim x As New Net.WebClient
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                ' Requests dateMostRecentEstimate_weeks3Ago, the last endpoint in this class. A
                ' failure from here on returns "NA" through the Catch below.
                Dim result As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_dateMostRecentEstimate_weeks3Ago/" & Symbol.Trim(), True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

#End Region

#End Region


    End Class

End Class
