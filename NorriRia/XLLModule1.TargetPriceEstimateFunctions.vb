' Exposes per-symbol earnings-estimate and analyst target-price figures as shared worksheet
' functions of the XLL container, each backed by one remote API call. Every function runs the same
' sequence: validate the symbol with ExcelHelper.CheckSymbol, check the licence with
' Licensing.IsLicenseValid, build a URL from publicvars.mainurlforapisetting plus the segment
' "EarningEstimates/", the function's own name and the trimmed symbol, fetch the text with
' WebClientAlternative_string, and pass it through GeneralFunctions.FormatResult. The functions
' keep no state of their own; they read only the base URL setting and the shared msg value. Errors
' during fetching or formatting reach the cell as the string "NA".
Imports System.Web
Imports DevExpress.Utils
Imports System.Net.Http
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports ADXInterop_XL
Imports Newtonsoft.Json
Imports RestSharp
Imports EO.Base
Imports EO.WebBrowser
Imports EO.WebBrowser.DOM
Imports NorriRia.WinControls
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports mshtml
Imports NorriRia.QuoteMediaStreamerHelper
Partial Public Class XLLModule1
    Inherits ADXXLLModule
    Partial Friend Class XLLContainer


#Region "EarningEstimates"

        ''' <summary>
        ''' Returns the consensus estimate count for Symbol. The return type is Object so one
        ''' function can hand Excel either the "NA" string, the msg value or whatever FormatResult
        ''' produces. The other functions here repeat this body and differ only in the endpoint
        ''' segment, so a change to the shared flow (validation, licensing, error text) has to be
        ''' made in every one of them.
        ''' </summary>
        Public Shared Function EarningsEstimates_numberofestimates_NumEstimatesInConsensus(Symbol As String) As Object
            ' The symbol is checked before the licence, so a rejected symbol yields "NA" even for
            ' an unlicensed user, and no request is sent.
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            ' When the licence check fails, the shared msg value is returned in place of data and
            ' no request is made; the cell shows that value rather than "NA".
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                ' The Try covers only the fetch and the formatting; an exception thrown by
                ' CheckSymbol or IsLicenseValid above is not caught here and leaves the function.
                Try

                    ' Worked example: Symbol " XYZ " trims to "XYZ", giving base +
                    ' "EarningEstimates/EarningsEstimates_numberofestimates_NumEstimatesInConsensus/XYZ".
                    ' The controller segment is spelled "EarningEstimates" while the action
                    ' segment repeats the function name, which begins "EarningsEstimates"; both
                    ' strings must match the server exactly. Trim removes only leading and
                    ' trailing whitespace, so inner characters reach the path unchanged.
                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_numberofestimates_NumEstimatesInConsensus/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    ' The exception detail is discarded, so network errors, timeouts and
                    ' formatting errors all produce the same "NA" as a rejected symbol, and a cell
                    ' cannot tell them apart.
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Current low analyst target price. It is the first of four low-target variants (current,
        ''' two, one and three weeks ago) that differ only in the last part of the endpoint name.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_lowTargetPriceEstimate_currentTarget(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    ' The endpoint segment is the function name verbatim; renaming the function
                    ' without changing this literal, or the reverse, makes the two differ
                    ' silently.
                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_lowTargetPriceEstimate_currentTarget/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Low target price as of two weeks ago; the same flow as the current-target function, with
        ''' "weeks2Ago" in the endpoint.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_lowTargetPriceEstimate_weeks2Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    ' The period suffix is part of the endpoint name, so the period is selected by
                    ' the server, not by any parameter passed from here.
                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_lowTargetPriceEstimate_weeks2Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Low target price as of one week ago. These functions sit in the order current, 2, 1, 3
        ''' weeks, not in chronological order.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_lowTargetPriceEstimate_weeks1Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_lowTargetPriceEstimate_weeks1Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Low target price as of three weeks ago; an invalid symbol or any fetch error returns
        ''' "NA", the same as the other variants.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_lowTargetPriceEstimate_weeks3Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_lowTargetPriceEstimate_weeks3Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Current high analyst target price, first of the four high-target variants that mirror
        ''' the low-target group.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_highTargetPriceEstimate_currentTarget(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    ' Only the "highTargetPriceEstimate" part of the segment differs from the
                    ' low-target URL; host, controller and symbol handling are identical.
                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_highTargetPriceEstimate_currentTarget/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' High target price two weeks ago; an unlicensed call returns msg before any request is
        ''' built.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_highTargetPriceEstimate_weeks2Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_highTargetPriceEstimate_weeks2Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' High target price one week ago; the result passes through FormatResult, so its cell type
        ''' follows whatever that helper returns for this text.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_highTargetPriceEstimate_weeks1Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_highTargetPriceEstimate_weeks1Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' High target price three weeks ago, last of the high-target group.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_highTargetPriceEstimate_weeks3Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_highTargetPriceEstimate_weeks3Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Current mean analyst target price, first of the mean-target group, which follows the
        ''' same four-period pattern.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_currentTarget(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    ' Because each period is its own call, filling the four mean-target cells for
                    ' one symbol sends four separate requests.
                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_currentTarget/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Mean target price two weeks ago; identical to the current-target function except for the
        ''' "weeks2Ago" suffix.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_weeks2Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_weeks2Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Mean target price one week ago; errors in the request become "NA" inside the Try.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_weeks1Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_weeks1Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Mean target price three weeks ago, closing the mean-target group.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_weeks3Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_weeks3Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Date of the most recent estimate for the current target. The value is still run through
        ''' FormatResult, so whether the cell receives text or something else depends on that
        ''' helper, not on this function.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_currentTarget(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    ' The "dateMostRecentEstimate" segment is the only part that differs from the
                    ' price endpoints; the response is handled exactly like a price.
                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_currentTarget/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Date of the most recent estimate as of two weeks ago.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_weeks2Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_weeks2Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Date of the most recent estimate as of one week ago; symbol validation runs first, as in
        ''' every function here.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_weeks1Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_weeks1Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Date of the most recent estimate as of three weeks ago, last of the date group.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_weeks3Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_weeks3Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Current standard deviation of target estimates, first of the four standard-deviation
        ''' variants.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_standardDeviation_currentTarget(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    ' The endpoint pattern is the same as the other target-history groups, with
                    ' "standardDeviation" as the measure segment.
                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_standardDeviation_currentTarget/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Standard deviation two weeks ago.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_standardDeviation_weeks2Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_standardDeviation_weeks2Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Standard deviation one week ago; an empty response string still goes to FormatResult,
        ''' and only an exception turns it into "NA".
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_standardDeviation_weeks1Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_standardDeviation_weeks1Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Standard deviation three weeks ago, closing the target-history functions.
        ''' </summary>
        Public Shared Function EarningsEstimates_targetPriceHistory_standardDeviation_weeks3Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_targetPriceHistory_standardDeviation_weeks3Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Consensus EPS growth rate for the next five years; a single-value endpoint with no
        ''' period variants.
        ''' </summary>
        Public Shared Function EarningsEstimates_consensusEpsGrowthRate_next5year(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    ' The "next5year" suffix is part of the endpoint name, so the horizon is fixed
                    ' by the server route rather than by an argument.
                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsGrowthRate_next5year/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Number of estimates for the current target, first of a four-period count history
        ''' separate from the consensus count returned by the first function.
        ''' </summary>
        Public Shared Function EarningsEstimates_numberofestimateshistory_currentTarget(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    ' The segment uses lower-case "numberofestimateshistory", unlike the measures
                    ' in the target-price history; the literal must match the server route
                    ' character for character.
                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_numberofestimateshistory_currentTarget/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Estimate count two weeks ago.
        ''' </summary>
        Public Shared Function EarningsEstimates_numberofestimateshistory_weeks2Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_numberofestimateshistory_weeks2Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Estimate count one week ago.
        ''' </summary>
        Public Shared Function EarningsEstimates_numberofestimateshistory_weeks1Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_numberofestimateshistory_weeks1Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Estimate count three weeks ago, last of the count history.
        ''' </summary>
        Public Shared Function EarningsEstimates_numberofestimateshistory_weeks3Ago(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_numberofestimateshistory_weeks3Ago/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Month and year label of the second quarter column ("qr2") in the EPS estimate trend as
        ''' of seven days ago. It pairs with the value function below, which reads the same column.
        ''' </summary>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_qr2_monthYear(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    ' Label and value come from separate endpoints, so the two cells are fetched
                    ' independently and either can return "NA" while the other succeeds.
                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_qr2_monthYear/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' EPS estimate value of the "qr2" column seven days ago, the counterpart of the month-year
        ''' function above.
        ''' </summary>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_qr2_value(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_qr2_value/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Month and year label of the "qr1" column seven days ago; it follows the same label and
        ''' value pairing as "qr2".
        ''' </summary>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_qr1_monthYear(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_qr1_monthYear/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' EPS estimate value of the "qr1" column seven days ago.
        ''' </summary>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_qr1_value(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_qr1_value/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Month and year label of the "fr1" column seven days ago. Only the label has an endpoint
        ''' here; it is the last function of the region and follows the same validate, licence,
        ''' fetch and format sequence.
        ''' </summary>
        Public Shared Function EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr1_monthYear(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim client As New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            Else
                Try

                    Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting + "EarningEstimates/EarningsEstimates_consensusEpsEstimatesTrends_days7Ago_fr1_monthYear/" + Symbol.Trim, True, True)
                    Return GeneralFunctions.FormatResult(res)
                Catch ex As Exception
                    ' As in every function here, any exception from the fetch or FormatResult is
                    ' reduced to "NA".
                    Return "NA"
                End Try
            End If
        End Function
#End Region
    End Class
End Class
