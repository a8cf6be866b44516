' Excel worksheet functions that return earnings-surprise, EPS-estimate, target-price and
' quote-style figures for a ticker symbol. Most single-value functions follow one pipeline.
' ExcelHelper.CheckSymbol validates the symbol, then Licensing.IsLicenseValid is checked. A URL is
' built from publicvars.mainurlforapisetting, an endpoint segment and the trimmed symbol.
' WebClientAlternative_string fetches the text and GeneralFunctions.FormatResult turns it into the
' cell value. Wrapper functions such as TargetPrice and EPSActual add no checks of their own; they
' only pick which fetcher to call from ReturnType or WeeksAgo. Two table functions download a
' DataTable and print it onto the sheet after an overwrite prompt.
Imports System
Imports AddinExpress.MSO
Imports System.Net
Imports System.Runtime
Imports System.Runtime.InteropServices
Imports System.Data

Partial Public Class XLLModule1
    Inherits ADXXLLModule
    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Fetches the endpoint named after this function under the EarningEstimates folder;
        ''' EPSActual calls it when ReturnType is "date".
        ''' </summary>
        Public Shared Function EarningsEstimates_earningsSurprise_epsActual_current_monthYear(ByVal Symbol As String) As Object
            ' The symbol check runs before the license check, so a rejected symbol yields "NA"
            ' even when the license is invalid.
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            ' With no valid license the shared msg value becomes the cell result and no request is
            ' made.
            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    ' The base setting is joined with no separator, so it must already end in "/".
                    ' With Symbol " MSFT " the path ends
                    ' "EarningEstimates/EarningsEstimates_earningsSurprise_epsActual_current_monthYear/MSFT";
                    ' Trim drops only the outer spaces, and inner characters are passed through
                    ' unescaped.
                    Dim UrlNew = publicvars.mainurlforapisetting & "EarningEstimates/" & "EarningsEstimates_earningsSurprise_epsActual_current_monthYear" & "/" & Symbol.Trim
                    ' The raw response text is kept as a string here; interpreting it is left
                    ' entirely to FormatResult.
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    ' FormatResult decides the final cell type, so every fetcher in this file
                    ' returns whatever it produces for the response.
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    ' Any exception while fetching or formatting becomes "NA", the same text a
                    ' rejected symbol gives, so the cell cannot tell the two cases apart.
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Value counterpart of the month/year fetcher above; EPSActual uses it for every
        ''' ReturnType other than "date".
        ''' </summary>
        Public Shared Function EarningsEstimates_earningsSurprise_epsActual_current_value(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "EarningEstimates/" & "EarningsEstimates_earningsSurprise_epsActual_current_value" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Same pipeline with the epsEstimate_current_monthYear segment. EPSEstimate in this file
        ''' reads the consensus-trend quarter field instead of this one.
        ''' </summary>
        Public Shared Function EarningsEstimates_earningsSurprise_epsEstimate_current_monthYear(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "EarningEstimates/" & "EarningsEstimates_earningsSurprise_epsEstimate_current_monthYear" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Same pipeline for the epsEstimate_current_value segment; the path differs from its
        ''' month/year sibling only in the final word.
        ''' </summary>
        Public Shared Function EarningsEstimates_earningsSurprise_epsEstimate_current_value(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "EarningEstimates/" & "EarningsEstimates_earningsSurprise_epsEstimate_current_value" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Same pipeline for the percentEpsSurprise month/year segment; EPSSurprisePercent routes
        ''' here when ReturnType is "date".
        ''' </summary>
        Public Shared Function EarningsEstimates_earningsSurprise_percentEpsSurprise_current_monthYear(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "EarningEstimates/" & "EarningsEstimates_earningsSurprise_percentEpsSurprise_current_monthYear" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Percent-surprise value fetch, reached through EPSSurprisePercent for any ReturnType
        ''' other than "date", including an empty string.
        ''' </summary>
        Public Shared Function EarningsEstimates_earningsSurprise_percentEpsSurprise_current_value(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "EarningEstimates/" & "EarningsEstimates_earningsSurprise_percentEpsSurprise_current_value" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Same pipeline for the epsDifference month/year segment; EPSSurprise routes here when
        ''' ReturnType is "date".
        ''' </summary>
        Public Shared Function EarningsEstimates_earningsSurprise_epsDifference_current_monthYear(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "EarningEstimates/" & "EarningsEstimates_earningsSurprise_epsDifference_current_monthYear" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' epsDifference value fetch, the default path of EPSSurprise.
        ''' </summary>
        Public Shared Function EarningsEstimates_earningsSurprise_epsDifference_current_value(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "EarningEstimates/" & "EarningsEstimates_earningsSurprise_epsDifference_current_value" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Forwards the symbol unchanged and does no checking of its own, so all validation and
        ''' licensing behaviour comes from the callee.
        ''' </summary>
        Public Shared Function AnalystConsensus(ByVal Symbol As String) As Object
            Return EarningsEstimates_numberofestimates_NumEstimatesInConsensus(Symbol)
        End Function
        ''' <summary>
        ''' Chooses one of eight fetchers from two inputs. WeeksAgo picks the week (0 current, -1 to
        ''' -3 weeks back), and ReturnType picks between the date of the most recent estimate and
        ''' the mean target. Example: TargetPrice("X", "Date", -2) calls
        ''' dateMostRecentEstimate_weeks2Ago. TargetPrice("X", "high", 0) still returns the current
        ''' mean, because anything but "date" means value.
        ''' </summary>
        Public Shared Function TargetPrice(ByVal Symbol As String, Optional ByVal ReturnType As String = "value", Optional ByVal WeeksAgo As Integer = 0) As Object
            ' This check runs before ReturnType is read, so WeeksAgo = 1 or -4 returns the message
            ' text as the cell value rather than an Excel error.
            If WeeksAgo <> 0 AndAlso WeeksAgo <> -1 AndAlso WeeksAgo <> -2 AndAlso WeeksAgo <> -3 Then
                Return "Invalid weeks parameter. Use 0, -1, -2, or -3"
            End If

            ' LCase makes the match case-insensitive, so "DATE" and "Date" both select the date
            ' branch.
            If LCase(ReturnType) = "date" Then
                Select Case WeeksAgo
                    Case 0
                        Return EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_currentTarget(Symbol)
                    Case -1
                        Return EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_weeks1Ago(Symbol)
                    Case -2
                        Return EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_weeks2Ago(Symbol)
                    Case -3
                        Return EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_weeks3Ago(Symbol)
                    Case Else
                        Return "Invalid weeks parameter. Use 0, -1, -2, or -3"
                End Select
            Else
                Select Case WeeksAgo
                    Case 0
                        Return EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_currentTarget(Symbol)
                    Case -1
                        Return EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_weeks1Ago(Symbol)
                    Case -2
                        Return EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_weeks2Ago(Symbol)
                    Case -3
                        Return EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_weeks3Ago(Symbol)
                End Select
                ' The guard above already limits WeeksAgo to the four handled cases, so this
                ' return is reached only if the guard and the Select cases stop matching.
                Return "Invalid weeks parameter. Use 0, -1, -2, or -3"
            End If
        End Function

        ''' <summary>
        ''' The date variant returns the current-target date, the same call TargetPriceLow and
        ''' TargetPriceMean make. Only the value branch differs between the three.
        ''' </summary>
        Public Shared Function TargetPriceHigh(ByVal Symbol As String, Optional ByVal ReturnType As String = "value") As Object
            If LCase(ReturnType) = "date" Then
                Return EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_currentTarget(Symbol)
            Else
                Return EarningsEstimates_targetPriceHistory_highTargetPriceEstimate_currentTarget(Symbol)
            End If
        End Function

        ''' <summary>
        ''' Low-target counterpart. No symbol or license check happens here; those happen inside the
        ''' fetcher called.
        ''' </summary>
        Public Shared Function TargetPriceLow(ByVal Symbol As String, Optional ByVal ReturnType As String = "value") As Object
            If LCase(ReturnType) = "date" Then
                Return EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_currentTarget(Symbol)
            Else
                Return EarningsEstimates_targetPriceHistory_lowTargetPriceEstimate_currentTarget(Symbol)
            End If
        End Function

        ''' <summary>
        ''' Equivalent to TargetPrice(Symbol, ReturnType, 0), without the weeks validation.
        ''' </summary>
        Public Shared Function TargetPriceMean(ByVal Symbol As String, Optional ByVal ReturnType As String = "value") As Object
            If LCase(ReturnType) = "date" Then
                Return EarningsEstimates_targetPriceHistory_dateMostRecentEstimate_currentTarget(Symbol)
            Else
                Return EarningsEstimates_targetPriceHistory_meanTargetPriceEstimate_currentTarget(Symbol)
            End If
        End Function
        ''' <summary>
        ''' The "date" variant returns the month/year label that goes with the actual EPS figure,
        ''' not a separate date field.
        ''' </summary>
        Public Shared Function EPSActual(ByVal Symbol As String, Optional ReturnType As String = "value") As Object
            If LCase(ReturnType) = "date" Then
                Return EarningsEstimates_earningsSurprise_epsActual_current_monthYear(Symbol)
            Else
                Return EarningsEstimates_earningsSurprise_epsActual_current_value(Symbol)
            End If
        End Function
        ''' <summary>
        ''' Routes to the same two qr1 consensus-trend fetchers as EPSEstimateCurrentQ, so the two
        ''' functions always return the same result for the same inputs.
        ''' </summary>
        Public Shared Function EPSEstimate(ByVal Symbol As String, Optional ReturnType As String = "value") As Object
            If LCase(ReturnType) = "date" Then
                Return EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_monthYear(Symbol)
            Else
                Return EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_value(Symbol)
            End If
        End Function
        ''' <summary>
        ''' The surprise amount comes from the epsDifference endpoint; this wrapper does no
        ''' arithmetic.
        ''' </summary>
        Public Shared Function EPSSurprise(ByVal Symbol As String, Optional ReturnType As String = "value") As Object
            If LCase(ReturnType) = "date" Then
                Return EarningsEstimates_earningsSurprise_epsDifference_current_monthYear(Symbol)
            Else
                Return EarningsEstimates_earningsSurprise_epsDifference_current_value(Symbol)
            End If
        End Function
        ''' <summary>
        ''' Percent form of the surprise; the figure is taken from the server as-is rather than
        ''' derived from the actual and estimate values.
        ''' </summary>
        Public Shared Function EPSSurprisePercent(ByVal Symbol As String, Optional ReturnType As String = "value") As Object
            If LCase(ReturnType) = "date" Then
                Return EarningsEstimates_earningsSurprise_percentEpsSurprise_current_monthYear(Symbol)
            Else
                Return EarningsEstimates_earningsSurprise_percentEpsSurprise_current_value(Symbol)
            End If
        End Function
        ''' <summary>
        ''' Single-argument alias with no ReturnType switch; it always returns the next-5-year
        ''' growth rate field.
        ''' </summary>
        Public Shared Function EPSGrowth5Y(ByVal Symbol As String) As Object
            Return EarningsEstimates_consensusEpsGrowthRate_next5year(Symbol)
        End Function
        ''' <summary>
        ''' qr1 consensus-trend current estimate; "date" gives the period label rather than the EPS
        ''' value.
        ''' </summary>
        Public Shared Function EPSEstimateCurrentQ(ByVal Symbol As String, Optional ReturnType As String = "value") As Object
            If LCase(ReturnType) = "date" Then
                Return EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_monthYear(Symbol)
            Else
                Return EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr1_value(Symbol)
            End If
        End Function
        ''' <summary>
        ''' Same shape as EPSEstimateCurrentQ, reading the qr2 fields instead of qr1.
        ''' </summary>
        Public Shared Function EPSEstimateNextQ(ByVal Symbol As String, Optional ReturnType As String = "value") As Object
            If LCase(ReturnType) = "date" Then
                Return EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr2_monthYear(Symbol)
            Else
                Return EarningsEstimates_consensusEpsEstimatesTrends_currentEst_qr2_value(Symbol)
            End If
        End Function
        ''' <summary>
        ''' Reads the fr1 fields. EPSEstimateCurrentYear below uses a different top-level endpoint,
        ''' so the two can disagree.
        ''' </summary>
        Public Shared Function EPSEstimateCurrentY(ByVal Symbol As String, Optional ReturnType As String = "value") As Object
            If LCase(ReturnType) = "date" Then
                Return EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr1_monthYear(Symbol)
            Else
                Return EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr1_value(Symbol)
            End If
        End Function
        ''' <summary>
        ''' fr2 counterpart of EPSEstimateCurrentY.
        ''' </summary>
        Public Shared Function EPSEstimateNextY(ByVal Symbol As String, Optional ReturnType As String = "value") As Object
            If LCase(ReturnType) = "date" Then
                Return EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr2_monthYear(Symbol)
            Else
                Return EarningsEstimates_consensusEpsEstimatesTrends_currentEst_fr2_value(Symbol)
            End If
        End Function
        ''' <summary>
        ''' Table-returning function with no symbol argument, so only the license and active-cell
        ''' gates apply.
        ''' </summary>
        Public Shared Function EarningsOpportunitiesNext7Days() As Object
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                ' Only a call from the active cell goes on. Other evaluations return the cell's
                ' cached value, so a recalculation does not repeat the download and the sheet
                ' write.
                If IsCallerActiveCell() = False Then
                    Return GetCallerCachedValue()
                End If
                Try
                    Dim xDataTable As DataTable
                    ' The table is downloaded before the overwrite prompt, so the request is made
                    ' even if the user then cancels.
                    xDataTable = AddinModule.CurrentInstance.Url_value_data_table(publicvars.mainurlforapisetting & "EarningsOpportunitiesNext7Days")
                    ' A False answer stops before anything is printed and leaves "Cancelled" in
                    ' the calling cell.
                    If ShowOverwriteWarningIfNeeded() = False Then
                        Return "Cancelled"
                    End If
                    ' The rows are written onto the sheet by PrintDataTable, and the calling cell
                    ' only shows the function's name as a marker.
                    ExcelHelper.PrintDataTable(xDataTable)
                    Return "EarningsOpportunitiesNext7Days"
                Catch ex As Exception
                    ' Failures in the download, the prompt or the printing all collapse to "NA".
                    Return "NA"
                End Try
            End If
        End Function
        ''' <summary>
        ''' Same gate, download, prompt and print sequence as EarningsOpportunitiesNext7Days, using
        ''' its own endpoint name and marker text.
        ''' </summary>
        Public Shared Function EarningsRunUpAnalysis() As Object
            If Not Licensing.IsLicenseValid Then
                Return msg
            Else
                If IsCallerActiveCell() = False Then
                    Return GetCallerCachedValue()
                End If
                Try
                    Dim xDataTable As DataTable
                    xDataTable = AddinModule.CurrentInstance.Url_value_data_table(publicvars.mainurlforapisetting & "EarningsRunUpAnalysis")
                    If ShowOverwriteWarningIfNeeded() = False Then
                        Return "Cancelled"
                    End If
                    ExcelHelper.PrintDataTable(xDataTable)
                    Return "EarningsRunUpAnalysis"
                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Uses a top-level endpoint named after the function, with no EarningEstimates folder in
        ''' the path. With Symbol "IBM" the path ends "EPSEstimateCurrentYear/IBM".
        ''' </summary>
        Public Shared Function EPSEstimateCurrentYear(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "EPSEstimateCurrentYear" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Same top-level pattern as EPSEstimateCurrentYear; only the endpoint segment changes.
        ''' </summary>
        Public Shared Function EPSEstimateNextYear(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "EPSEstimateNextYear" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Next-quarter estimate via its own top-level endpoint, separate from the qr2 fetchers
        ''' used by EPSEstimateNextQ.
        ''' </summary>
        Public Shared Function EPSEstimateNextQuarter(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "EPSEstimateNextQuarter" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Current-quarter counterpart, likewise separate from the qr1 fetchers behind
        ''' EPSEstimateCurrentQ.
        ''' </summary>
        Public Shared Function EPSEstimateCurrentQuarter(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "EPSEstimateCurrentQuarter" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Quote-style fields from here on use the same top-level pattern: base setting, function
        ''' name, "/", trimmed symbol.
        ''' </summary>
        Public Shared Function FloatShares(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "FloatShares" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Same pipeline with the DaysLow segment; output formatting is whatever FormatResult
        ''' produces.
        ''' </summary>
        Public Shared Function DaysLow(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "DaysLow" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Percentage variant of the holdings-gain pair; the server supplies the figure, and
        ''' nothing is computed locally.
        ''' </summary>
        Public Shared Function HoldingsGainPercent(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "HoldingsGainPercent" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Same single-endpoint pipeline; no portfolio inputs are sent beyond the symbol.
        ''' </summary>
        Public Shared Function AnnualizedGain(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "AnnualizedGain" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Amount counterpart of HoldingsGainPercent, using the HoldingsGain segment.
        ''' </summary>
        Public Shared Function HoldingsGain(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "HoldingsGain" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' The endpoint segment keeps the underscores of the function name exactly, so renaming the
        ''' function without the server path would break the request.
        ''' </summary>
        Public Shared Function HoldingsGainPercent_Real_time(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "HoldingsGainPercent_Real_time" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Segment "Holdings_GainReal_time" differs in underscore placement from
        ''' HoldingsGainPercent_Real_time; the path must match the server's name character for
        ''' character.
        ''' </summary>
        Public Shared Function Holdings_GainReal_time(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "Holdings_GainReal_time" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' High counterpart of DaysLow.
        ''' </summary>
        Public Shared Function DaysHigh(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "DaysHigh" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Only validates the symbol and then returns a fixed message. There is no license check
        ''' and no request, so an invalid license still shows this text.
        ''' </summary>
        Public Shared Function MoreInfo(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function is not available."
        End Function

        ''' <summary>
        ''' Same pipeline; whatever structure the response has is flattened into one cell value by
        ''' FormatResult.
        ''' </summary>
        Public Shared Function OrderBook_Real_time(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "OrderBook_Real_time" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Endpoint segment "FiftyTwo_weekLow" is passed exactly as written.
        ''' </summary>
        Public Shared Function FiftyTwo_weekLow(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "FiftyTwo_weekLow" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' Same pipeline with the MarketCapitalization segment.
        ''' </summary>
        Public Shared Function MarketCapitalization(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "MarketCapitalization" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function

        ''' <summary>
        ''' The intrinsic value comes from the server under this endpoint name; no formula is
        ''' applied locally.
        ''' </summary>
        Public Shared Function GrahamIntrinsicValue(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim xClient As New WebClient()

            If Not Licensing.IsLicenseValid Then

                Return msg
            Else

                Try
                    Dim UrlNew = publicvars.mainurlforapisetting & "GrahamIntrinsicValue" & "/" & Symbol.Trim
                    Dim result As String = WebClientAlternative_string(UrlNew, True, True)
                    Return GeneralFunctions.FormatResult(result)

                Catch ex As Exception
                    Return "NA"
                End Try
            End If
        End Function
    End Class
End Class
